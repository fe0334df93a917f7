Imports System.Data.OleDb
Imports Clientes_Ventas
Imports ConexionBD
Imports ConexionODBC
Imports PanelTactil
Imports PermisosEmpleado
Imports Utilidades

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only together with conec.idCliente = 1 does it turn on the commercial filter, the
    ''' presupuesto status values and the yellow highlighting below.
    ''' </summary>
    Dim serie As Boolean
    ''' <summary>
    ''' Runs every query here and supplies the idCliente and tienda values that narrow them.
    ''' </summary>
    Private conec As ConexionBD.ConexionBD
    ''' <summary>
    ''' "Ventas" or "Presupuestos" switch the date, number and series columns and add service lines;
    ''' any other value keeps the defaults and skips them.
    ''' </summary>
    Private principal As String

    Private Sub MostrarVentasTodos()
        lblFormaPago.Text = ""

        ' Errors from setting these columns are ignored; normal error handling comes back right
        ' after.
        On Error Resume Next
        gridVentas.Columns(colDetalleNumFactura).Visible = False
        gridVentas.Columns(colPresupuestoVisible).Visible = False
        If Not serie Then
            gridVentas.Columns(ColTipoFacturacion).Visible = True
        Else
            gridVentas.Columns(ColTipoFacturacion).Visible = True
        End If
        On Error GoTo 0

        Dim campoFecha As String = ColumnaFecha
        Dim numComercial As String = colNumFacturaConcat
        Dim campoSeries As String = ColumnaSerie

        Dim FiltroComercial As String = ""

        ' With codigo -1 no query runs and the grid is emptied, but the column order below is
        ' still set.
        If codigo > -1 Then

            If serie AndAlso conec.idCliente = 1 Then
                FiltroComercial = " AND LV.idcomercial<>0"
            End If

            If principal = "Ventas" Then
                campoFecha = ColumnaFechaFacturas
                numComercial = colDetNumFacturaConcat
                campoSeries = FacturasSerie
                gridVentas.Columns(colDetalleNumFactura).Visible = True
            ElseIf principal = "Presupuestos" Then
                campoFecha = ColumnaFechaPresupuesto
                numComercial = colPresupuestoConcat
                campoSeries = PresupuestosSerie
                gridVentas.Columns(colDetalleNumFactura).Visible = True
                If serie AndAlso conec.idCliente = 1 Then
                    FiltroComercial = " AND LP.idcomercial<>0"
                End If
            End If

            ' Quotes in the name filter are doubled before it goes into LIKE, e.g. O'Neil becomes
            ' O''Neil.
            Dim filtro As String = txtNombre.Text
            filtro = filtro.Replace("'", "''")

            Dim consulta As String = "SELECT " & campoFecha & " AS " & ColumnaFecha & ", " & numComercial & " AS " & NumFactura & ", " & ColumnaOperario & " AS " & colOperario & ", " & colImporte & ", " & campoSeries & " AS " & ColumnaSerie & " FROM Clientes WHERE Cliente LIKE '%" & filtro & "%' AND idcliente=" & codigo
            ' tienda is added only when idCliente is above -1.
            If conec.idCliente > -1 Then
                consulta &= " AND Clientes.idcliente=" & conec.idCliente
                If conec.tienda > -1 Then
                    consulta &= " AND Clientes.tienda=" & conec.tienda
                End If
            End If
            consulta &= " ORDER BY " & campoFecha & " DESC"
            Dim dtConbase As DataTable = conec.ConsultaBD_DataTable(consulta)

            ' Each row runs one more query; every series it returns adds a total line to
            ' totalVenta.
            For Each fila As DataRow In dtConbase.Rows
                Dim totalVenta As String = ""

                ' Grouping by SerieFacturacion gives one total per series for the document number
                ' held in the row's first column.
                consulta = "SELECT Round(Sum(LD.cantidad*LD.pvp*" & IvaMasUno & "*(100-LD.dto)/100)- [LD].[cantidad]*Avg([LD].[dto]/100)*Avg([LD].[pvp]*" & IvaMasUno & "),2) AS Total, LV.SerieFacturacion AS Serie FROM [" & campoSeries & "] INNER JOIN (LV INNER JOIN LD ON LV.idDocumento=LD.idDocumento) ON [" & campoSeries & "].ID=LV.idDocumento " & FiltroComercial & " WHERE [" & campoSeries & "].Numfactura=" & fila(0) & " GROUP BY LV.SerieFacturacion"

                Dim odbcReader As OleDbDataReader = conec.ConsultaBD(consulta)
                While odbcReader.Read()
                    totalVenta &= odbcReader("Total") & " €" & vbCrLf
                End While
                odbcReader.Close()

                ' Any row read adds at least four characters, so this holds only when a total was
                ' found; then the last three characters are cut, and with no total ColCobro stays
                ' unchanged.
                If totalVenta.Length > 3 Then
                    fila(ColCobro) = totalVenta.Substring(0, totalVenta.Length - 3)
                End If

                ' For presupuestos, status 1 writes the value into column 3 and status 2 into
                ' ColCobro; DBNull and other statuses leave the row as it is.
                If serie AndAlso conec.idCliente = 1 Then
                    If principal = "Presupuestos" Then
                        If Not IsDBNull(fila(colSituacion)) Then
                            If fila(colSituacion) = 1 Then
                                fila(3) = ContextoAvisos.prepago
                            ElseIf fila(colSituacion) = 2 Then
                                fila(ColCobro) = ContextoAvisos.prepago
                            End If
                        End If
                    End If
                End If
            Next

            'Sacamos los valores de las ventas de servicio
            If principal = "Ventas" Or principal = "Presupuestos" Then
                ' The service rows come from the same row query; their totals are read from the
                ' presupuesto or the ventas service tables, chosen by principal.
                consulta = "SELECT " & ColumnaFecha & " AS " & ColumnaFecha & ", " & numComercial & " AS " & NumFactura & ", " & ColumnaOperario & " AS " & colOperario & ", " & colImporte & ", " & campoSeries & " AS " & ColumnaSerie & " FROM Clientes WHERE Cliente LIKE '%" & filtro & "%' AND idcliente=" & codigo

                If conec.idCliente > -1 Then
                    consulta &= " AND Clientes.idcliente=" & conec.idCliente
                    If conec.tienda > -1 Then
                        consulta &= " AND Clientes.tienda=" & conec.tienda
                    End If
                End If
                consulta &= " ORDER BY " & campoFecha & " DESC"

                Dim dtServicio As DataTable = conec.ConsultaBD_DataTable(consulta)
                For Each filaServicio As DataRow In dtServicio.Rows
                    Dim totalVenta As String = ""

                    If principal = "Presupuestos" Then
                        consulta = "SELECT Round(LPS.importe,2) AS Total, LPT.Serie AS Serie FROM [" & campoSeries & "] INNER JOIN (LPT INNER JOIN LPS ON LPT.Id=LPS.Identidad) ON [" & campoSeries & "].ID=LPT.idPresupuesto WHERE [" & campoSeries & "].Numfactura=" & filaServicio(0)
                    Else
                        consulta = "SELECT Round(LVS.importe,2) AS Total, LVT.Serie AS Serie FROM [" & campoSeries & "] INNER JOIN (LVT INNER JOIN LVS ON LVT.id=LVS.identidad) ON [" & campoSeries & "].ID=LVT.idDocumento WHERE [" & campoSeries & "].Numfactura=" & filaServicio(0)
                    End If
                    Dim odbcReader As OleDbDataReader = conec.ConsultaBD(consulta)
                    While odbcReader.Read()
                        totalVenta &= odbcReader("Total") & " €" & vbCrLf
                    End While
                    odbcReader.Close()

                    If totalVenta.Length > 3 Then
                        filaServicio(ColCobro) = totalVenta.Substring(0, totalVenta.Length - 3)
                    End If

                Next
                ' Merge adds the service rows to dtConbase, the table the grid shows.
                dtConbase.Merge(dtServicio)
            End If

            gridVentas.DataSource = dtConbase
        Else
            gridVentas.DataSource = Nothing
        End If

        ' The display order is set on every call, also when the grid was emptied.
        gridVentas.Columns(NumFactura).DisplayIndex = 0
        gridVentas.Columns(ColumnaFecha).DisplayIndex = 1
        gridVentas.Columns(colOperario).DisplayIndex = 2
        gridVentas.Columns(colImporte).DisplayIndex = 3
        gridVentas.Columns(ColumnaSerie).DisplayIndex = 4
        gridVentas.Columns(ColCobro).DisplayIndex = 5

        ' Column 1 turns yellow in each row whose column 3 is not exactly "Prepago".
        If serie AndAlso conec.idCliente = 1 Then
            For Each fila As DataGridViewRow In gridVentas.Rows
                If CStr(fila.Cells(3).Value) <> "Prepago" Then
                    fila.Cells(1).Style.BackColor = Color.Yellow
                End If
            Next
        End If

    End Sub

End Class
End Namespace
