' Deletes the repair identified by `reparacion` from the workshop history form once the record
' passes the checks for its table group. For the first two groups, deletion is blocked while the
' last amount owed is greater than the total paid. The third group is always refused, with a
' message that depends on `pagada`. When TicketBAI or VeriFactu is active and the table is the
' first group, the user must confirm an electronic annulment, which is saved and then either sent
' or marked pending. All other cases use a plain confirmation dialog. After a confirmed deletion,
' advances are cancelled, the repair data is cleared, the payment controls are disabled and
' `frDatos` is hidden.
Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    Private conector As ConexionBD.ConexionBD
    Private util As Utilidades.Utilidades1
    ''' <summary>
    ''' Table group of the current record, compared against the `Meta_Group` values to pick the
    ''' deletion path.
    ''' </summary>
    Private tabla As String
    Private posbarra As Point
    ''' <summary>
    ''' Repair identifier used in the payment queries and the annulment dialogs, and passed as text
    ''' to the annulment sender.
    ''' </summary>
    Friend reparacion As Long

    ''' <summary>
    ''' Read only for the third group, where it chooses the message wording and a critical icon.
    ''' </summary>
    Private pagada As Boolean

    Private Sub btnEliminar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click

        ' Starts as True, so any group other than the three checked goes straight on to deletion.
        Dim pago As Boolean = True

        If tabla = Meta_Group Or tabla = Meta_Group2 Then
            Dim pagado As Double = Principal.obtenerTotalPagado(conector, reparacion, tabla)
            ' Only the paid total is rounded to two decimals; `ultimoDebe` is compared unrounded.
            pagado = Math.Round(pagado, 2, MidpointRounding.AwayFromZero)
            Dim ultimoDebe As Double = Principal.obtenerUltimoDebe(conector, tabla, reparacion)
            ' The comparison is strict: with 60 owed and 50 paid, deletion is blocked; with 50
            ' owed and 50 paid, it proceeds.
            If ultimoDebe > pagado Then
                pago = False
                MsgBox(Meta_DebePendiente, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Meta_Aviso)
            End If
        ElseIf tabla = Meta_Group3 Then
            ' Records in this group are never deleted here; only the message shown differs.
            pago = False
            Dim mens = Meta_NoSePuedeBorrar
            If pagada Then
                mens = Meta_ClienteHaPagado
                MsgBox(mens, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Meta_AvisoImportante)
            Else
                MsgBox(mens, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Meta_AvisoImportante)
            End If
        End If

        If pago Then

            If Principal.TicketbaiActivado And tabla = Meta_Group Then
                Dim facf As New FacturacionElectronicaPV.ConexionNet(conector.conexion)
                ' Recomputes the flag from pending submissions. The annulment dialog is offered
                ' only when this flag is set and there is internet access; otherwise
                ' `frmNoPuedeAnular` is shown and nothing is deleted.
                Principal.MostrarBotonTicketBai = FacturacionElectronicaPV.FuncionesComunes.EnviosPendientesTicketBai(facf)

                If Principal.TieneConexionAInternet And Principal.MostrarBotonTicketBai Then
                    Dim pos = New Point(0, 0)
                    Dim tam = New Size(664, 363)
                    Dim avisoAnulacion As New FacturacionElectronicaPV.frmAvisoAnulacionTB(conector.conexion, util.disco_num, util.proc, Meta_GroupAnulacion, pos, tam, reparacion)
                    If avisoAnulacion.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The annulment is stored before any send attempt. Without internet or a
                        ' certificate name and key, it is marked pending instead of being sent.
                        FacturacionElectronicaPV.FuncionesComunes.GuardarAnulacionFacturaElectronica(facf, reparacion)

                        If Principal.TieneConexionAInternet And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then

                            Dim Rescartada As Boolean = False
                            Dim anulfact As New FacturacionElectronicaPV.AnulacionFacturaPV_F(facf, CStr(reparacion), Rescartada)
                            anulfact.Enviar()
                        Else
                            FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendiente(facf)
                        End If

                        ' Unlike the plain path, the result of `CancelarAnticipos` is not checked,
                        ' so the data is cleared either way.
                        Dim cancelado = CancelarAnticipos()
                        LimpiarDatosReparacion()
                        ConpagosYanticiposHabilitarcontroles(False, False)
                        frDatos.Visible = False
                    End If

                Else
                    Dim pos = New Point(0, 0)
                    Dim tam = New Size(664, 363)
                    Dim aviso As New FacturacionElectronicaPV.frmNoPuedeAnular(conector.conexion, util.disco_num, util.proc, "", pos, tam, reparacion)
                    aviso.ShowDialog()
                End If
            ElseIf Principal.VeriFactuActivado And tabla = Meta_Group Then
                Dim facf As New FacturacionElectronicaPV.ConexionNet(conector.conexion)
                Principal.MostrarBotonVeriFactu = FacturacionElectronicaPV.FuncionesComunes.EnviosPendientesVeriFactu(facf)

                If Principal.TieneConexionAInternet And Principal.MostrarBotonVeriFactu Then
                    Dim pos = New Point(0, 0)
                    Dim tam = New Size(664, 363)
                    Dim avisoAnulacion As New FacturacionElectronicaPV.frmAvisoAnulacionVF(conector.conexion, util.disco_num, util.proc, Meta_GroupAnulacion, pos, tam, reparacion)
                    If avisoAnulacion.ShowDialog = Windows.Forms.DialogResult.OK Then
                        FacturacionElectronicaPV.FuncionesComunes.GuardarAnulacionFacturaElectronica(facf, reparacion)

                        If Principal.TieneConexionAInternet And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then

                            Dim Rescartada As Boolean = False
                            Dim anulfact As New FacturacionElectronicaPV.AnulacionFacturaVF_F(facf, CStr(reparacion), Rescartada)
                            anulfact.Enviar()
                        Else
                            FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendiente(facf)
                        End If

                        Dim cancelado = CancelarAnticipos()
                        LimpiarDatosReparacion()
                        ConpagosYanticiposHabilitarcontroles(False, False)
                        frDatos.Visible = False
                    End If

                Else
                    Dim pos = New Point(0, 0)
                    Dim tam = New Size(664, 363)
                    Dim aviso As New FacturacionElectronicaPV.frmNoPuedeAnular(conector.conexion, util.disco_num, util.proc, "", pos, tam, reparacion)
                    aviso.ShowDialog()
                End If
            Else
                ' The generic confirmation is placed at `posbarra` and sized to match `frDatos`.
                Dim confirmacion As New frmEliminar(posbarra, frDatos.Size, tabla)
                If confirmacion.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The form is cleared only when cancelling the advances reports success.
                    If CancelarAnticipos() Then
                        LimpiarDatosReparacion()
                        ConpagosYanticiposHabilitarcontroles(False, False)
                        frDatos.Visible = False
                    End If
                End If
            End If
        End If

    End Sub

End Class
