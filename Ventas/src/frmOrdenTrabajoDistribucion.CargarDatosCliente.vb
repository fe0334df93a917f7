' Loads the customer data for the delivery work order in idRepartoOT into this form and sets up
' the tax and discount panels. CargarDatosCliente builds one SQL query from fixed fragments, the
' order id and the optional ConexBD customer and shop filters, and reads only its first row. Along
' with the labels, it sets the IRPF/REquiv controls and a discount summary whose last matching
' rule wins. It then resets the search controls and calls MostrarDatosFacturacion. That method and
' MostrarDatosEnvio switch between the billing and delivery frames by swapping button colours.
Imports ConexionBD
Imports Utilidades
Imports System
Imports System.Security
Imports System.Data
#Region "CLASES WEBSERVICE SERVIDOR TIENDA"
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography
#End Region
#Region "CLASES OP. MEMORIA"
Imports System.Runtime.InteropServices.Marshal
#End Region
Imports System.Drawing
Imports PanelTactil
Imports PermisosEmpleado
Imports Redimensionar
Imports Ventas_Clientes
Imports Utilidades.Idioma
Imports ImpresionVentas
Imports EnvioEmail
Imports EnvioMensajes
Imports Tarifas
Imports EntradasSalidas.frmAvisos
Imports System.Net.Mail


Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared connection whose idCliente and tienda values add optional filters to every query
    ''' built here, and which runs the final SQL.
    ''' </summary>
    Dim ConexBD As ConexionBD.ConexionBD

    ''' <summary>
    ''' Friend so that other code can set it before CargarDatosCliente runs; it is compared against
    ''' a threshold to decide whether anything is loaded at all.
    ''' </summary>
    Friend idRepartoOT As Long
    ''' <summary>
    ''' Set only from the discount-id column in CargarDatosCliente, alongside the discount
    ''' description.
    ''' </summary>
    Dim idClienteSel As Long
    ''' <summary>
    ''' Colour that marks the active tab button; the inactive one takes cmdSalir.BackColor.
    ''' </summary>
    Dim colorOriginalBoton As Color
    Dim repartoEstaBuscando As Boolean

    ''' <summary>
    ''' Only the first row returned is used. When the order id fails the threshold, it only
    ''' repositions and toggles lblGenerico.
    ''' </summary>
    Private Sub CargarDatosCliente()
        If idRepartoOT > Ofuscado.Constantes.Entero(131148) Then
            ' The shop filter is nested inside the customer test, so a tienda value adds nothing
            ' unless idCliente also passes. For example, idCliente 5 with tienda 2 appends both
            ' fragments, while a failing idCliente leaves the base text unchanged.
            Dim subconsulta1 As String = Ofuscado.Cadenas.Texto(60448)
            If ConexBD.idCliente > Ofuscado.Constantes.Entero(131152) Then
                subconsulta1 = subconsulta1 & Ofuscado.Cadenas.Texto(6831) & CStr(ConexBD.idCliente)
                If ConexBD.tienda > Ofuscado.Constantes.Entero(131156) Then subconsulta1 = subconsulta1 & Ofuscado.Cadenas.Texto(5805) & CStr(ConexBD.tienda)
            End If
            ' Built exactly like subconsulta1, using the same filter fragments 6831 and 5805, so
            ' both subqueries are restricted identically.
            Dim subconsulta2 As String = Ofuscado.Cadenas.Texto(60575)
            If ConexBD.idCliente > Ofuscado.Constantes.Entero(131160) Then
                subconsulta2 = subconsulta2 & Ofuscado.Cadenas.Texto(6831) & CStr(ConexBD.idCliente)
                If ConexBD.tienda > Ofuscado.Constantes.Entero(131164) Then subconsulta2 = subconsulta2 & Ofuscado.Cadenas.Texto(5805) & CStr(ConexBD.tienda)
            End If
            ' The numeric ids are joined into the text with CStr rather than passed as parameters,
            ' so the query shape depends only on which filters were added above.
            Dim sql As String = Ofuscado.Cadenas.Texto(124406) & subconsulta1 & Ofuscado.Cadenas.Texto(61750) & subconsulta2 & Ofuscado.Cadenas.Texto(61910) & CStr(idRepartoOT)
            ' The outer query takes the same customer and shop conditions, but with its own
            ' fragments, 62046 and 62097.
            If ConexBD.idCliente > Ofuscado.Constantes.Entero(131196) Then
                sql = sql & Ofuscado.Cadenas.Texto(62046) & CStr(ConexBD.idCliente)
                If ConexBD.tienda > Ofuscado.Constantes.Entero(131200) Then sql = sql & Ofuscado.Cadenas.Texto(62097) & CStr(ConexBD.tienda)
            End If
            ' If no row comes back, the labels keep their earlier text, but the reset steps after
            ' this block still run.
            Dim dr As DataTableReader = ConexBD.ConsultaBD_DataTableReader(sql)
            If dr.Read() Then
                ' IIf turns a DBNull column into an empty string before CStr, so missing fields
                ' show blank instead of failing the conversion.
                lblNomCliente.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6864))), "", dr(Ofuscado.Cadenas.Texto(6864))))
                ' The name is copied to the title, the window caption and Label27, so all three
                ' always match.
                lblTitulo.Text = ComponerTitulo(lblNomCliente.Text, "", "")
                Me.Text = lblTitulo.Text
                Label27.Text = lblNomCliente.Text
                lblDirFact.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6877))), "", dr(Ofuscado.Cadenas.Texto(6877))))
                lblPobFact.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6906))), "", dr(Ofuscado.Cadenas.Texto(6906))))
                lblProvFact.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6935))), "", dr(Ofuscado.Cadenas.Texto(6935))))
                lblDirEntrega.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(62192))), "", dr(Ofuscado.Cadenas.Texto(62192))))
                lblPobEntrega.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(62219))), "", dr(Ofuscado.Cadenas.Texto(62219))))
                lblProvEntrega.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(62246))), "", dr(Ofuscado.Cadenas.Texto(62246))))
                lblCif.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6964))), "", dr(Ofuscado.Cadenas.Texto(6964))))
                Label24.Text = lblCif.Text
                lblTelefono.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6971))), "", dr(Ofuscado.Cadenas.Texto(6971))))
                Label20.Text = lblTelefono.Text
                lblEmail.Text = CStr(IIf(IsDBNull(dr(Ofuscado.Cadenas.Texto(6988))), "", dr(Ofuscado.Cadenas.Texto(6988))))
                ' The tax controls are reset before the row is tested, so values from a previously
                ' loaded customer never carry over.
                frIrpfREquiv.Visible = CBool(Ofuscado.Constantes.Entero(131204))
                chkIRPF.Visible = CBool(Ofuscado.Constantes.Entero(131208))
                lblValIRPF.Text = Ofuscado.Cadenas.Texto(1538)
                txtIrpf.Text = Ofuscado.Cadenas.Texto(1538)
                lblValREquiv.Text = Ofuscado.Cadenas.Texto(1538)
                txtREquiv.Text = Ofuscado.Cadenas.Texto(1538)
                ' The test uses column 26098, but txtIrpf is filled from a different column, 3872.
                If dr(Ofuscado.Cadenas.Texto(26098)) > Ofuscado.Constantes.Entero(131212) Then
                    chkIRPF.Visible = CBool(Ofuscado.Constantes.Entero(131220))
                    chkIRPF.Checked = CBool(Ofuscado.Constantes.Entero(131224))
                    txtIrpf.Text = CStr(dr(Ofuscado.Cadenas.Texto(3872)))
                    frIrpfREquiv.Visible = CBool(Ofuscado.Constantes.Entero(131228))
                End If
                chkREquiv.Visible = CBool(Ofuscado.Constantes.Entero(131232))
                ' Unlike the IRPF block, the same column both gates this block and supplies
                ' txtREquiv.
                If dr(Ofuscado.Cadenas.Texto(10940)) > Ofuscado.Constantes.Entero(131236) Then
                    chkREquiv.Visible = CBool(Ofuscado.Constantes.Entero(131244))
                    chkREquiv.Checked = CBool(Ofuscado.Constantes.Entero(131248))
                    txtREquiv.Text = CStr(dr(Ofuscado.Cadenas.Texto(10940)))
                    frIrpfREquiv.Visible = CBool(Ofuscado.Constantes.Entero(131252))
                End If
                ' The discount frame, text and button are reset first. The checks below then run
                ' in order, and each match overwrites lblInfoDescuento, so the last matching rule
                ' sets the final text and width.
                tmrMensajeCliente.Enabled = CBool(Ofuscado.Constantes.Entero(131256))
                frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131260))
                lblInfoDescuento.Text = ""
                cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131264))
                If dr(Ofuscado.Cadenas.Texto(62299)) = CBool(Ofuscado.Constantes.Entero(131268)) Then
                    lblInfoDescuento.Text = Ofuscado.Cadenas.Texto(62320)
                    ' This width stretches the label to the right edge of cmdAplicarDescuento; the
                    ' narrower width used elsewhere stops at the button's left edge.
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131276))
                    cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131280))
                End If
                If dr(Ofuscado.Cadenas.Texto(3662)) > Ofuscado.Constantes.Entero(131284) Then
                    lblInfoDescuento.Text = CStr(Ofuscado.Cadenas.Texto(62343) & dr(Ofuscado.Cadenas.Texto(3662)) & Ofuscado.Cadenas.Texto(62368))
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                    frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131292))
                    ' This is the only place where the discount amount comes from the row; the
                    ' branch at 108 replaces it with a fixed constant.
                    descuento = CDbl(dr(Ofuscado.Cadenas.Texto(3662)))
                    cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131296))
                End If
                ' The DBNull test guards the numeric comparison that follows, so a null id never
                ' reaches CLng or ObtenerDescripcionDescuento.
                If IsDBNull(dr(Ofuscado.Cadenas.Texto(62397))) = CBool(Ofuscado.Constantes.Entero(131300)) Then
                    If dr(Ofuscado.Cadenas.Texto(62397)) > Ofuscado.Constantes.Entero(131304) Then
                        ' Principal.ObtenerDescripcionDescuento looks up the description for this
                        ' id through the same connection.
                        lblInfoDescuento.Text = Ofuscado.Cadenas.Texto(62410) & Principal.ObtenerDescripcionDescuento(ConexBD, CLng(dr(Ofuscado.Cadenas.Texto(62397))))
                        idClienteSel = CLng(dr(Ofuscado.Cadenas.Texto(62397)))
                        lblInfoDescuento.Width = cmdAplicarDescuento.Left - lblInfoDescuento.Left
                        frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131312))
                        descuento = Ofuscado.Constantes.Real(131316)
                        cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131324))
                    End If
                End If
                ' This check runs after the discount ones, so when it matches, its message
                ' replaces any discount text set above.
                If dr(Ofuscado.Cadenas.Texto(62445)) = CBool(Ofuscado.Constantes.Entero(131328)) Then
                    lblInfoDescuento.Text = Ofuscado.Cadenas.Texto(62464)
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131336))
                    cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131340))
                End If
                If dr(Ofuscado.Cadenas.Texto(62485)) = CBool(Ofuscado.Constantes.Entero(131344)) Then
                    lblInfoDescuento.Text = Ofuscado.Cadenas.Texto(62512)
                    lblInfoDescuento.Width = cmdAplicarDescuento.Left + cmdAplicarDescuento.Width - lblInfoDescuento.Left
                    frDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131352))
                    cmdAplicarDescuento.Visible = CBool(Ofuscado.Constantes.Entero(131356))
                End If
                ' The timer state depends on whether the discount frame ended up visible after all
                ' the rules above.
                If frDescuento.Visible Then tmrMensajeCliente.Enabled = CBool(Ofuscado.Constantes.Entero(131360))
            End If
            txtBuscaCliente.Text = ""
            lbClientes.Visible = CBool(Ofuscado.Constantes.Entero(131364))
            cmdDatosFact.Visible = CBool(Ofuscado.Constantes.Entero(131368))
            ' Calls the click handler directly, with cmdDatosFact as sender, so every load starts
            ' on the billing frame with that button highlighted.
            MostrarDatosFacturacion(cmdDatosFact, Nothing)
            ' The search box is cleared a second time after the tab switch.
            txtBuscaCliente.Text = ""
            frInfoVenta.Visible = CBool(Ofuscado.Constantes.Entero(131372))
            tmrResalto.Enabled = CBool(Ofuscado.Constantes.Entero(131376))
            repartoEstaBuscando = CBool(Ofuscado.Constantes.Entero(131380))
            ' Runs last, after the panels and flags above have been set.
            ActualizarPantalla()
        Else
            ' Places lblGenerico at a fixed offset from frDatosFactCliente, so it moves whenever
            ' that frame moves.
            lblGenerico.Top = frDatosFactCliente.Top + Ofuscado.Constantes.Entero(131384)
            lblGenerico.Left = frDatosFactCliente.Left + Ofuscado.Constantes.Entero(131388)
            lblGenerico.Visible = CBool(Ofuscado.Constantes.Entero(131392))
        End If
    End Sub

    ''' <summary>
    ''' Has an event-handler signature so it can be wired to a button and also called from code with
    ''' a Nothing argument. Neither argument is used.
    ''' </summary>
    Private Sub MostrarDatosFacturacion(sender As Object, e As EventArgs)
        cmdDatosFact.BackColor = colorOriginalBoton
        cmdDatosEnvio.BackColor = cmdSalir.BackColor
        frDatosFactCliente.Visible = CBool(Ofuscado.Constantes.Entero(131396))
        frDatosEntregaCliente.Visible = CBool(Ofuscado.Constantes.Entero(131400))
    End Sub

    ''' <summary>
    ''' Mirror of MostrarDatosFacturacion: it swaps the button colours and frame visibility the
    ''' other way round.
    ''' </summary>
    Private Sub MostrarDatosEnvio(sender As Object, e As EventArgs)
        cmdDatosFact.BackColor = cmdSalir.BackColor
        cmdDatosEnvio.BackColor = colorOriginalBoton
        frDatosFactCliente.Visible = CBool(Ofuscado.Constantes.Entero(131404))
        frDatosEntregaCliente.Visible = CBool(Ofuscado.Constantes.Entero(131408))
    End Sub

End Class
