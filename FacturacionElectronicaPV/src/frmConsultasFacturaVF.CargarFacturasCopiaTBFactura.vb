' Fills the invoice query grid from TB_factura for the date range chosen in dpDesde and dpHasta,
' narrowed by any extra conditions held in gCondiciones. cargarFacturas builds the SQL, reads it
' through Principal.bd and writes one grid row per record. It derives each row's state text, row
' colour and adjusted amount, then calls totalDataGrid and centres the headers. The eliminar field
' carries the outcome of the column 21 check over to the state step.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Xml
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the full query text built by cargarFacturas.
    ''' </summary>
    Dim sql As String
    ''' <summary>
    ''' Set to the date-truncating expression only on the Principal.bdGarravio path; it keeps its
    ''' previous value otherwise.
    ''' </summary>
    Friend ctasql As String
    ''' <summary>
    ''' Extra SQL filter text, appended after AND when it is non-empty.
    ''' </summary>
    Private gCondiciones As String
    ''' <summary>
    ''' Set from each row's column 21 text. When that cell is empty it is not reset, so it keeps the
    ''' value from the previous row.
    ''' </summary>
    Private eliminar As Boolean

#Region "Funciones Privadas"


    ''' <summary>
    ''' Appends rows to grid_Facturas and does not clear it, so existing rows remain.
    ''' </summary>
    Private Sub cargarFacturas()

        sql = "SELECT  cufe,1663228, fx_autorizacion,codaut,cr_aut,qr_aut,reference_code,contingencia,estado" & ",tot_factura + valor_impuesto as 'Total Factura',valor_impuesto 'Total Impuesto',UsernameDB,url_envio_fe" & ",NoFactura" & " FROM TB_factura WHERE"

        ' Both branches drop the time part of fecha, so BETWEEN includes the whole last day, for
        ' example all of 20240131 when dpHasta is that date.
        If Principal.bdGarravio Then
            ctasql = "CONVERT(Datetime,CONVERT(varchar(10),fecha,111))"
            sql = sql & " CONVERT(Datetime,CONVERT(varchar(10),fecha,111)) BETWEEN '" & Format(dpDesde.Value, "yyyyMMdd") & "' AND '" & Format(dpHasta.Value, "yyyyMMdd") & "'"
        Else
            sql = sql & " convert(date,fecha) BETWEEN '" & Format(dpDesde.Value, "yyyyMMdd") & "' AND '" & Format(dpHasta.Value, "yyyyMMdd") & "'"
        End If

        If gCondiciones.Length > 0 Then sql = sql & " AND " & gCondiciones & ""

        sql = sql & " Order By NoFactura ASC"


        Dim rs As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        Dim cont As Integer

        ' IIf evaluates both of its branches, so each column read inside it runs even when the
        ' value is DBNull.
        Do While rs.Read
            cont = grid_Facturas.Rows.Add()
            ' totalFila is taken from the reader's first column, or 0 when that column is null.
            Dim totalFila As Double = IIf(IsDBNull(rs(0)) = True, 0, rs(0))

            'Fecha
            grid_Facturas.Rows(cont).Cells(1).Value = rs(1)


            'numero 
            grid_Facturas.Rows(cont).Cells(4).Value = IIf(IsDBNull(rs(12)) = True, "", rs(12))

            'externalId
            grid_Facturas.Rows(cont).Cells(7).Value = IIf(IsDBNull(rs(2)) = True, "", rs(2))

            'qr 
            grid_Facturas.Rows(cont).Cells(21).Value = IIf(IsDBNull(rs(15)) = True, "", rs(15))

            ' Text containing "correcta" in any case marks the row "SI" and clears eliminar. Any
            ' other non-empty text marks it "NO" and sets eliminar.
            If Not IsNothing(grid_Facturas.Rows(cont).Cells(21).Value) AndAlso grid_Facturas.Rows(cont).Cells(21).Value.ToString.Length > 0 Then

                If grid_Facturas.Rows(cont).Cells(21).Value.ToString.ToLower().Contains("correcta") Then
                    grid_Facturas.Rows(cont).Cells(26).Value = "SI"
                    eliminar = False

                Else
                    grid_Facturas.Rows(cont).Cells(26).Value = "NO"
                    eliminar = True
                End If

            End If

            'estado
            Dim estado As String = IIf(IsDBNull(rs(8)) = True, "", rs(8))

            ' An "inicial" state is shown as finalized only when eliminar is False, and its row
            ' turns light yellow. Any state other than "finalizado" turns the row salmon. Both
            ' comparisons ignore case.
            If estado.Length > 0 Then
                If estado.ToLower = "inicial" Then
                    If eliminar = False Then estado = "FINALIZADO" Else estado = "SIN AUTORIZACION FISICA"
                    grid_Facturas.Rows(cont).DefaultCellStyle.BackColor = Color.LightYellow
                ElseIf estado.ToLower <> "finalizado" Then
                    grid_Facturas.Rows(cont).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(cont).Cells(8).Value = estado

            'PDF 
            grid_Facturas.Rows(cont).Cells(25).Value = IIf(IsDBNull(rs(17)) = True, "", rs(17))

            'XML 
            grid_Facturas.Rows(cont).Cells(30).Value = IIf(IsDBNull(rs(18)) = True, "", rs(18))

            'OBSERVACION  
            grid_Facturas.Rows(cont).Cells(5).Value = IIf(IsDBNull(rs(9)) = True, "", rs(9))

            ' For these program types, column 6 combines rs(5) with totalFila. For example, with
            ' rs(5)=-50, totalFila=200, rs(3)=0 and rs(14)=30, the result is -50+200+30=180. With
            ' rs(5)=50 and rs(3)=1, the result is 50-200=-150.
            If Principal.tipo_programa.ToLower.Contains("ventas") Or Principal.tipo_programa.ToLower.Contains("abarrotes") Or Principal.tipo_programa.ToLower.Contains("confitur") Then

                Dim tot_devolucion As Double = IIf(IsDBNull(rs(5)) = True, 0, rs(5)) 'Valor store procedure 

                If tot_devolucion < 0 Then

                    If rs(3) = 0 Then
                        grid_Facturas.Rows(cont).Cells(6).Value = IIf(IsDBNull(rs(5)) = True, 0, rs(5)) + totalFila + IIf(IsDBNull(rs(14)) = True, 0, rs(14))

                    Else
                        grid_Facturas.Rows(cont).Cells(6).Value = IIf(IsDBNull(rs(5)) = True, 0, rs(5)) + totalFila
                    End If

                Else
                    If rs(3) = 0 Then
                        grid_Facturas.Rows(cont).Cells(6).Value = IIf(IsDBNull(rs(5)) = True, 0, rs(5)) - totalFila + IIf(IsDBNull(rs(14)) = True, 0, rs(14))

                    Else
                        grid_Facturas.Rows(cont).Cells(6).Value = IIf(IsDBNull(rs(5)) = True, 0, rs(5)) - totalFila

                    End If
                End If

            Else
                grid_Facturas.Rows(cont).Cells(6).Value = IIf(IsDBNull(rs(5)) = True, 0, rs(5))

            End If

            'Total 
            grid_Facturas.Rows(cont).Cells(14).Value = IIf(IsDBNull(rs(14)) = True, 0, rs(14))

            'TIPOOOOO 
            grid_Facturas.Rows(cont).Cells(28).Value = "Factura Electronica"

            grid_Facturas.Rows(cont).Cells(31).Value = IIf(IsDBNull(rs(20)) = True, "", rs(20))


            ' Runs on every row, so these column visibility settings apply only when at least one
            ' record was read.
            grid_Facturas.Columns(1).Visible = True
            grid_Facturas.Columns(23).Visible = False
        Loop

        rs.Close()
        totalDataGrid()
        Dim sumatoria As Double = 0
        Dim acumulado As Double = 0

        ' Both labels are set to 0 after totalDataGrid runs, because the two accumulators are
        ' never added to.
        lblTotal.Text = sumatoria
        lblTotalImpuestos.Text = acumulado

        'centrar encabezados
        For Each Columna As DataGridViewColumn In grid_Facturas.Columns
            ' Columns 4, 21, 8 and 5 keep their default header alignment. All other columns are
            ' centred.
            If grid_Facturas.Columns(4).Index = Columna.Index Or grid_Facturas.Columns(21).Index = Columna.Index Or grid_Facturas.Columns(8).Index = Columna.Index Or grid_Facturas.Columns(5).Index = Columna.Index Then

            Else
                Columna.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If

        Next

    End Sub

#End Region

End Class
