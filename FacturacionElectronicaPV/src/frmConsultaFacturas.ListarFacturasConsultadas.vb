' Loads invoice headers from factura_cabecera whose bill_inv_Date falls between the two date
' pickers and appends one row per record to grid_Facturas, newest first. The SQL text is built in
' the shared QueryString field and run through bd.ConsultaBD_DataTableReader. The forward-only
' reader is read to the end and closed before calculaSubTotalConsultaFacturas is called.
' sFormatFecha and CampoGrupoFacturas must both be set before the call, because both are
' concatenated directly into the query text.
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the SQL text; it is rebuilt from scratch on each call, so no earlier filter carries
    ''' over.
    ''' </summary>
    Dim QueryString As String
    ''' <summary>
    ''' Format pattern used to turn the picker dates into the quoted literals inside the WHERE
    ''' clause, so it must produce a form the database accepts.
    ''' </summary>
    Friend sFormatFecha As String
    ''' <summary>
    ''' Column name appended to the WHERE clause; an empty string adds no condition, while Nothing
    ''' would throw at the Length check.
    ''' </summary>
    Private CampoGrupoFacturas As String

    Private Sub listarFacturasConsultadas()
        QueryString = "	SELECT	" _
                          & "	Bill_ID_Number AS 'Factura Nº'," _
                          & "	Status," _
                          & "	bill_inv_Date AS 'Fecha creacion'," _
                          & "	Doc_Type_Name AS 'Tipo Comprobante'," _
                          & "	Bill_ID_Type AS 'Tipo Identificacion'," _
                          & "	Buyer_ID AS 'Identificacion'," _
                          & "	nombre_buyer AS 'Cliente'," _
                          & " grand_total as 'Total'," _
                          & " Operador," _
                          & " CUFE," _
                          & " Fecha_Autorizacion as 'Autorizado el'," _
                          & " id_transacciones," _
                          & " Clave_Acceso," _
                          & " punto_emision" _
                          & "	FROM	factura_cabecera " _
                          & " where bill_inv_Date >= '" & Format(dpDesde.Value, sFormatFecha) & "' and bill_inv_Date <= '" & Format(dpHasta.Value, sFormatFecha) & "' "

        ' The extra condition is added only when a column name has been supplied.
        If CampoGrupoFacturas.Length > 0 Then
            QueryString = QueryString & " and " & CampoGrupoFacturas & " like '%%'"
        End If

        ' Rows are appended in read order, so descending dates put the most recent invoice at the
        ' top of the grid.
        QueryString = QueryString & " ORDER BY bill_inv_Date desc"

        Dim drFacturas As DataTableReader
        drFacturas = bd.ConsultaBD_DataTableReader(QueryString)

        While drFacturas.Read()

            Dim Status As String

            ' Rows.Add returns the index of the new row, and every cell below is addressed through
            ' it.
            Dim lastIndex As Integer = grid_Facturas.Rows.Add()
            ' A null Total becomes 0; the value is used only by the program-type adjustment
            ' further down.
            Dim totalFactura As Double = IIf(IsDBNull(drFacturas("Total")), 0, drFacturas("Total"))

            grid_Facturas.Rows(lastIndex).Cells("Factura Nº").Value = drFacturas("Factura Nº")
            grid_Facturas.Rows(lastIndex).Cells("Fecha creacion").Value = IIf(IsDBNull(drFacturas("Fecha creacion")), "", drFacturas("Fecha creacion"))
            grid_Facturas.Rows(lastIndex).Cells("Tipo Comprobante").Value = IIf(IsDBNull(drFacturas("Tipo Comprobante")), "", drFacturas("Tipo Comprobante"))
            grid_Facturas.Rows(lastIndex).Cells("Tipo Identificacion").Value = IIf(IsDBNull(drFacturas("Tipo Identificacion")), "", drFacturas("Tipo Identificacion"))

            ' A null Status becomes an empty string and keeps the default row colour. Text
            ' containing "rechazada" in any letter case is normalised to "RECHAZADA" and coloured
            ' light yellow, and any other non-empty status is coloured light salmon.
            Status = IIf(IsDBNull(drFacturas("Status")), "", drFacturas("Status"))
            If (Status.Length > 0) Then
                If (Status.ToLower.Contains("rechazada")) Then
                    Status = "RECHAZADA"
                    grid_Facturas.Rows(lastIndex).DefaultCellStyle.BackColor = Color.LightYellow
                Else
                    grid_Facturas.Rows(lastIndex).DefaultCellStyle.BackColor = Color.LightSalmon
                End If
            End If

            grid_Facturas.Rows(lastIndex).Cells("Status").Value = Status
            grid_Facturas.Rows(lastIndex).Cells("Total COMP").Value = IIf(IsDBNull(drFacturas("Total COMP")), "", drFacturas("Total COMP"))
            grid_Facturas.Rows(lastIndex).Cells("Razon Rechazo").Value = IIf(IsDBNull(drFacturas("Razon Rechazo")), "", drFacturas("Razon Rechazo"))
            grid_Facturas.Rows(lastIndex).Cells("Id_Trans_BD").Value = IIf(IsDBNull(drFacturas("Id_Trans_BD")), "", drFacturas("Id_Trans_BD"))

            '--para version psicologia cobros negativos 
            If (tipo_programa.ToLower.Contains("psicologia")) Or (tipo_programa.ToLower.Contains("psico-terapeuta")) Or (tipo_programa.ToLower.Contains("veterinaria")) Then
                ' For these program types, the shown Grand Total is moved toward zero by Total.
                ' For example, -50 with Total 20 becomes -30, and 100 with Total 20 becomes 80.
                Dim gTotal As Double = IIf(IsDBNull(drFacturas("Grand Total")), 0, drFacturas("Grand Total"))

                If gTotal < 0 Then
                    grid_Facturas.Rows(lastIndex).Cells("Grand Total").Value = IIf(IsDBNull(drFacturas("Grand Total")), 0, drFacturas("Grand Total")) + totalFactura
                Else
                    grid_Facturas.Rows(lastIndex).Cells("Grand Total").Value = IIf(IsDBNull(drFacturas("Grand Total")), 0, drFacturas("Grand Total")) - totalFactura
                End If
            Else
                grid_Facturas.Rows(lastIndex).Cells("Grand Total").Value = IIf(IsDBNull(drFacturas("Grand Total")), 0, drFacturas("Grand Total"))
            End If

            grid_Facturas.Rows(lastIndex).Cells("Total Impuestos").Value = IIf(IsDBNull(drFacturas("Total Impuestos")), 0, drFacturas("Total Impuestos"))
            ' Every row is marked "PROCESADA", whatever its Status value.
            grid_Facturas.Rows(lastIndex).Cells("Estado_SRI").Value = "PROCESADA"
            grid_Facturas.Rows(lastIndex).Cells("Usuario").Value = IIf(IsDBNull(drFacturas("Operador")), "", drFacturas("Operador"))

            ' These visibility settings run once per row read, so they take effect only when the
            ' query returns at least one record.
            grid_Facturas.Columns.Item("Factura Nº").Visible = True
            grid_Facturas.Columns.Item("Estado_SRI2").Visible = False

        End While
        drFacturas.Close()

        calculaSubTotalConsultaFacturas()

        ' Whatever the subtotal routine did, both labels show 0 when this method returns.
        Dim subto As Double = 0
        Dim total As Double = 0
        lblTotal.Text = total
        lblTotalImpuestos.Text = subto

        ' The four named columns are left with their existing header alignment, and every other
        ' header is centred.
        For Each col As DataGridViewColumn In grid_Facturas.Columns
            If grid_Facturas.Columns("Fecha creacion").Index = col.Index Or grid_Facturas.Columns("Tipo Identificacion").Index = col.Index Or grid_Facturas.Columns("Status").Index = col.Index Or grid_Facturas.Columns("Id_Trans_BD").Index = col.Index Then
            Else
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
        Next

    End Sub
End Class
