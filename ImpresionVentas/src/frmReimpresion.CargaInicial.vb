' Prepares the reprint form on load by adapting labels, button texts, positions and visibility to
' the document kind in tipo, then loading the list and the stored print options. esPeruChile runs
' before the tipo branches so the tipo 6 branch can choose boleta or ticket wording.
' ObtenerDatosIniciales runs before CargarFacturas, so tamFactura and numDecimales are filled
' first. Each settings query is narrowed by bd.idCliente and, only when that is positive, also by
' bd.tienda.
Partial Public Class frmReimpresion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' tipo selects the layout branch in Load; values 4 to 10 get their own wording, and any other
    ''' value keeps the defaults.
    ''' </summary>
    Private bdAzure As Boolean, tipo As Integer
    Private tamFactura As String, numDecimales As Integer, bloquear As Boolean, PeruChile As Boolean
    ''' <summary>
    ''' Set on load only when bdAzure is True; otherwise it keeps its default of False.
    ''' </summary>
    Public VeriFactuActivado As Boolean

    Private Sub frmReimpresion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If bdAzure = True Then
            TieneActivadoTicketbai(bd)

            VeriFactuActivado = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(New FacturacionElectronicaPV.ConexionNet(bd.conexion))
        End If

        ' DobleNumeracion is tested right after CargarDobleNumeracion, so that call must come
        ' first.
        If tipo = 1 Or tipo = 3 Then
            CargarDobleNumeracion()
            If DobleNumeracion = True Then
                Me.btnVerFacturasAbono.Visible = True
                Me.btVerBoletasAbono.Visible = True
            End If
        End If

        ' Sets the default text of btVerBoletasAbono here; the tipo 6 branch sets the same text
        ' again.
        PeruChile = esPeruChile()
        If PeruChile = True Then
            Me.btVerBoletasAbono.Text = "Ver última &boleta"
        Else
            Me.btVerBoletasAbono.Text = "Ver últimos &tickets"
        End If

        ' Hidden by default; only tipo 6 shows the column, at display position 5.
        Me.gridVentas.Columns("clmCamareros").Visible = False
        ' txt replaces "facturas" in lblTitulo later in Load, so tipos that set no other value
        ' show "oficiales" in the title.
        Dim txt As String = "oficiales"

        If tipo = 4 Then
            Me.Label1.Text = "Abonos Directos Emitidos"
            Me.lblInfoPagadas.Text = "Abonos emitidos para pago directo"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "abonos")
            Me.optTicket.Visible = False
        ElseIf tipo = 5 Then
            txt = "emitidas"
            Me.Label1.Text = "últimas " & txt
            Me.lblInfoPagadas.Text = "Facturas marcadas como pagadas"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "facturas")

            Me.gridVentas.Columns("clmCamareros").Visible = False
            Me.gridVentas.Columns("clmCamareros").DisplayIndex = 5

            ' The old location of btnVerFacturasAbono is copied before that button is moved.
            ' Swapping the two lines would put cmdFacturas at the shifted position.
            Me.cmdFacturas.Location = Me.btnVerFacturasAbono.Location
            Me.btnVerFacturasAbono.Left = Me.btVerBoletasAbono.Left

            Me.cmdFacturas.Visible = True
            Me.btnVerFacturasAbono.Visible = False
        ElseIf tipo = 3 Then
            txt = "emitidas"
            Me.Label1.Text = "últimas " & txt
            Me.lblInfoPagadas.Text = "Facturas marcadas como pagadas"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "facturas")
        ElseIf tipo = 6 Then
            Me.gridVentas.Columns("clmCamareros").Visible = True
            Me.gridVentas.Columns("clmCamareros").DisplayIndex = 5

            If PeruChile = True Then
                txt = "boletas"
                Me.btVerBoletasAbono.Text = "Ver última &boleta"
                Me.Label1.Text = "últimas " & txt
                Me.lblInfoPagadas.Text = "Boletas marcadas como pagadas"
                Me.Label3.Text = Me.Label3.Text.Replace("facturas", "boletas")
                Me.cmdTickes.Text = "Ver última &boleta"
            Else
                txt = "tickets"
                Me.btVerBoletasAbono.Text = "Ver últimos &tickets"
                Me.Label1.Text = "últimos " & txt
                Me.lblInfoPagadas.Text = "Tickets marcados como pagados"
                Me.Label3.Text = Me.Label3.Text.Replace("facturas", "tickets")
                Me.cmdTickes.Text = "Ver últimos &tickets"
            End If

            ' Same order as tipo 5: cmdTickes takes btnVerFacturasAbono's slot before that button
            ' is moved left.
            Me.cmdTickes.Location = Me.btnVerFacturasAbono.Location
            Me.btnVerFacturasAbono.Left = Me.btVerBoletasAbono.Left

            Me.cmdTickes.Visible = True
            Me.btVerBoletasAbono.Visible = True
        ElseIf tipo = 7 Then
            txt = "presupuestos"
            Me.Label1.Text = "últimos " & txt
            Me.lblInfoPagadas.Text = "Presupuestos emitidos en el sistema"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "presupuestos")
        ElseIf tipo = 8 Then
            txt = "nóminas"
            Me.Label1.Text = "últimas " & txt
            Me.lblInfoPagadas.Text = "Facturas marcadas como pagadas"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "nóminas")
            Me.optTicket.Visible = True
            Me.optTicket.Checked = True
        ElseIf tipo = 9 Then
            txt = "resúmenes"
            Me.Label1.Text = "últimas " & txt
            Me.lblInfoPagadas.Text = "Resúmenes de Cobros y Tickets emitidos en el sistema"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "resúmenes")
            Me.optTicket.Visible = True
            Me.optTicket.Checked = True
        ElseIf tipo = 10 Then
            txt = "facturas"
            Me.Label1.Text = "últimas " & txt
            Me.lblInfoPagadas.Text = "Facturas previstas emitidas en el sistema"
            Me.Label3.Text = Me.Label3.Text.Replace("facturas", "facturas previstas")
        End If

        Me.lblTitulo.Text = Me.lblTitulo.Text.Replace("facturas", txt)
        ObtenerDatosIniciales()
        CargarFacturas()

        ' Stacks the panels below Panel1. With Panel1 100 high and Panel3 40 high, Panel3.Top
        ' becomes 105 and Panel2.Top becomes 150.
        Me.Panel3.Top = Me.Panel1.Height + 5
        Me.Panel2.Top = Me.Panel1.Height + Me.Panel3.Height + 10

        ' bloquear is True only while the checkboxes are set from stored values.
        bloquear = True

        ' Both boxes are cleared first, so they stay unchecked when no settings row is found.
        Me.chkMostrarDesglose.Checked = False
        Me.chkMostrarObsPago.Checked = False

        ' With bd.idCliente 7 and bd.tienda 2, the query ends "where id_cliente = 7 AND tienda=2".
        ' The tienda condition is added only together with the client condition.
        Dim consulta As String = "SELECT desglose_bases, mostrar_obs_pagos FROM impresion where id_cliente"
        If bd.idCliente > 0 Then
            consulta &= " = " & bd.idCliente
            If bd.tienda > 0 Then consulta &= " AND tienda=" & bd.tienda
        End If

        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If rs.Read = True Then
            ' Only the first row is used, and a null column maps to False.
            Me.chkMostrarDesglose.Checked = IIf(IsDBNull(rs.Item("desglose_bases")), False, rs.Item("desglose_bases"))
            Me.chkMostrarObsPago.Checked = IIf(IsDBNull(rs.Item("mostrar_obs_pagos")), False, rs.Item("mostrar_obs_pagos"))
        End If
        rs.Close()

        bloquear = False
    End Sub
    ''' <summary>
    ''' Returns True only when desglose in the first row is exactly "DesglosePeru" or
    ''' "DesglosePeruChile". A missing row or a null value gives False.
    ''' </summary>
    Friend Function esPeruChile() As Boolean
        ' The 0 converts to False.
        Dim res As Boolean = 0

        Dim consulta As String = "select desglose from opciones_cobros2"
        If bd.idCliente > 0 Then
            consulta &= " where id_cliente = " & bd.idCliente
            If bd.tienda > 0 Then consulta &= " and tienda=" & bd.tienda
        End If
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If rs.Read = True Then
            ' IsDBNull returns a Boolean, and comparing it to 0 is True when the column is not
            ' null.
            If IsDBNull(rs.Item("desglose")) = 0 Then
                If CStr(rs.Item("desglose")) = "DesglosePeru" Or CStr(rs.Item("desglose")) = "DesglosePeruChile" Then
                    res = True
                End If
            End If
        End If
        rs.Close()

        Return res
    End Function
    Private Sub ObtenerDatosIniciales()
        Dim consulta As String = "select * from opciones_cobros where id_cliente" & ""
        If bd.idCliente > 0 Then
            consulta &= " = " & bd.idCliente
            If bd.tienda > 0 Then consulta &= " and tienda=" & bd.tienda
        End If
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If rs.Read = True Then
            ' A null tamFactura falls back to "5.5". num_decimales is assigned without a null
            ' check.
            Me.tamFactura = IIf(IsDBNull(rs.Item("tamFactura")), "5.5", rs.Item("tamFactura"))
            Me.numDecimales = rs.Item("num_decimales")
        End If
        rs.Close()

        ' "5.5" selects optA4 and any other size selects optA5. If no row was read, tamFactura
        ' stays Nothing, which VB compares as an empty string, so optA5 is checked.
        If Me.tamFactura = "5.5" Then
            Me.optA4.Checked = True
        Else
            Me.optA5.Checked = True
        End If
    End Sub

End Class
