' Handles the reprint form's list-selection buttons, two configuration checkboxes and a check for
' whether a document number exists. Each list button sets the shared tipo code, hides and
' repositions the Estado grid column, rewrites the prompt and title labels, then calls
' CargarFacturas, so tipo is always set before that call. existeNumero later reads the same tipo
' to choose which table to search. The checkbox handlers write their state to the local
' Configuracion table unless bloquear is nonzero.
Imports Configuracion
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec
Imports Utilidades
Imports FacturacionElectronicaPV
Imports ConexionBD
Partial Public Class frmReimpresion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when at least one row of the table chosen by tipo has a numero whose text
    ''' equals the given value; Nothing is treated as an empty string, and single quotes are doubled
    ''' before the value is embedded in the query.
    ''' </summary>
    Private Function existeNumero(ByVal numero As String) As Boolean
        Dim existe As Boolean = False
        Dim busqueda As String = "Factura"
        ' Codes 4, 6 and 7 share the Factura table and 5 shares Boleta; any code outside 0 to 7
        ' keeps the Factura default.
        If tipo = 0 Then
            busqueda = "Factura"
        ElseIf tipo = 1 Then
            busqueda = "Boleta"
        ElseIf tipo = 2 Then
            busqueda = "infFactura"
        ElseIf tipo = 3 Then
            busqueda = "boletaElectronica"
        ElseIf tipo = 4 Then
            busqueda = "Factura"
        ElseIf tipo = 5 Then
            busqueda = "Boleta"
        ElseIf tipo = 6 Then
            busqueda = "Factura"
        ElseIf tipo = 7 Then
            busqueda = "Factura"
        End If
        Dim consulta As String = "SELECT * FROM " & busqueda & " WHERE CAST(numero as nvarchar) = '" & If(numero, "").Replace("'", "''") & "'"
        ' The client filter applies only when idCliente is positive, and the store filter is
        ' nested inside it, so a positive tienda with idCliente 0 adds no filter.
        If bd.idCliente > 0 Then
            consulta &= " AND idCliente = " & bd.idCliente
            If bd.tienda > 0 Then
                consulta &= " AND tienda = " & bd.tienda
            End If
        End If
        Dim aux As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' One Read is enough because only the existence of a first row matters.
        If aux.Read Then
            existe = True
        End If
        Return existe
    End Function

    Private Sub chkMostrarDesglose_CheckedChanged(sender As Object, e As EventArgs) Handles chkMostrarDesglose.CheckedChanged
        ' While bloquear is nonzero the change is not saved; Checked concatenates as True or
        ' False, so the stored text is 'True' or 'False'.
        If bloquear = 0 Then
            Dim consulta As String = ""
            consulta &= "mostrarDesglose = '" & chkMostrarDesglose.Checked & "'"
            bd.Update_BD_Local("Configuracion", consulta, "")
        End If
    End Sub

    ''' <summary>
    ''' Same save pattern as the breakdown checkbox, gated by bloquear.
    ''' </summary>
    Private Sub chkMostrarObsPago_CheckedChanged(sender As Object, e As EventArgs) Handles chkMostrarObsPago.CheckedChanged
        If bloquear = 0 Then
            Dim consulta As String = ""

            consulta &= "mostrarObsPago= '" & chkMostrarObsPago.Checked & "'"
            bd.Update_BD_Local("Configuracion", consulta, "")
        End If
    End Sub

    Private Sub btnVerFacturas_Click(sender As Object, e As EventArgs) Handles btnVerFacturasAbono.Click
        ' The Estado column is hidden and moved before CargarFacturas fills the grid for tipo 0,
        ' the credit-note invoices.
        gridVentas.Columns("Estado").Visible = False
        gridVentas.Columns("Estado").DisplayIndex = 10
        optA4.Checked = True
        optA4.Visible = False
        optA5.Visible = False
        tipo = 0
        Me.Label1.Text = "Introduzca el número correspondiente a su factura de abono"
        Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LAS FACTURAS PAGADAS"
        ' Label3 gets fixed text without the FECHA placeholder here, so later Replace calls in
        ' cmdTickes_Click or cmdFacturas_Click leave it unchanged until btVerBoletas_Click sets
        ' text containing FECHA again.
        Me.Label3.Text = "Facturas puestas en abono: Hoy"
        Me.lblTitulo.Text = "Abonos - Facturas"
        CargarFacturas()
    End Sub

    Private Sub btVerBoletas_Click(sender As Object, e As EventArgs) Handles btVerBoletasAbono.Click
        gridVentas.Columns("Estado").Visible = False
        gridVentas.Columns("Estado").DisplayIndex = 9
        optTicket.Checked = True
        ' The integer 0 converts to False for Visible.
        optA4.Visible = 0
        optA5.Visible = 0
        tipo = 1
        Me.Label3.Text = "Mostrando: pagadas en la FECHA"
        Dim cadena As String
        ' When PeruChile is set, FECHA becomes MES with boleta wording; otherwise
        ' electronic-ticket wording is used and FECHA becomes the current supply-closure period.
        If PeruChile Then
            cadena = "Boleta de Venta"
            Me.Label1.Text = "Introduzca el número correspondiente a su boleta"
            Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LAS BOLETAS PAGADAS"
            Me.Label3.Text = Me.Label3.Text.Replace("FECHA", "MES")
        Else
            cadena = "Ticket Electrónico"
            Me.Label1.Text = "Introduzca el número correspondiente a su ticket electrónico"
            Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LOS TICKETS ELECTRÓNICOS PAGADOS"
            Me.Label3.Text = Me.Label3.Text.Replace("FECHA", "CIERRE DE SUMINISTROS ACTUAL")
        End If
        Me.lblTitulo.Text = "Abonos - " & cadena
        CargarFacturas()
    End Sub

    Private Sub cmdTickes_Click(sender As Object, e As EventArgs) Handles cmdTickes.Click
        gridVentas.Columns("Estado").Visible = False
        gridVentas.Columns("Estado").DisplayIndex = 4
        Dim cadena As String
        If PeruChile Then
            cadena = "Ticket"
            btVerBoletasAbono.Text = "Ver boletas de abono"
            Me.Label1.Text = "Introduzca el número correspondiente a su ticket"
            Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LOS TICKETS PAGADOS"
            Me.Label3.Text = Me.Label3.Text.Replace("FECHA", "MES")
            cmdTickes.Text = "Ver Tickets Cancelados"
        Else 'ticket electrónico
            cadena = "Ticket Electrónico"
            btVerBoletasAbono.Text = "Ver tickes de abono"
            Me.Label1.Text = "Introduzca el número correposndiente a su ticket electrónico"
            Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LOS TICKETS ELECTRÓNICOS PAGADOS"
            Me.Label3.Text = Me.Label3.Text.Replace("FECHA", "CIERRE DE SUMINISTROS ACTUAL")
            cmdTickes.Text = "Ver tickets Cancelados"
        End If

        Me.lblTitulo.Text = "Abonos - " & cadena
        ' tipo 5 makes existeNumero search the Boleta table.
        tipo = 5
        CargarFacturas()
    End Sub

    Private Sub cmdFacturas_Click(sender As Object, e As EventArgs) Handles cmdFacturas.Click
        Dim cadena As String = "Factura"
        Me.Label1.Text = "Introduzca el número correspondiente a su factura"
        Me.lblInfoPagadas.Text = "INFORMACIÓN PARA LAS FACTURAS PAGADAS"
        Me.Label3.Text = Me.Label3.Text.Replace("FECHA", "HOY")
        gridVentas.Columns("Estado").Visible = False
        gridVentas.Columns("Estado").DisplayIndex = 10
        Me.lblTitulo.Text = "Abonos - " & cadena
        ' tipo 6 makes existeNumero search the Factura table; the HOY replacement above only takes
        ' effect if Label3 still contains FECHA.
        tipo = 6
        CargarFacturas()
    End Sub
End Class
