' Records a saved sale or its corrective invoice in the electronic-invoicing tables, then sends it
' to the tax authority through either the TicketBAI or the VeriFactu path. Each public method runs
' in two phases. First it prepares the stored electronic record, deciding from the form fields
' esRectificada and numfacturarectificada whether to number a new invoice or to reconcile a
' temporary corrective one. Then it sends that record while showing the frEnviandoTicketBai
' progress frame. Both phases read estado, u1 and MiConexion, so these must be set before either
' method is called. The second phase also relies on hayFactura, which is computed in the first
' phase.
Imports System.Drawing.Printing

Partial Public Class frmAccionesGuardar
    Inherits Form

    ''' <summary>
    ''' Database connection. Each phase wraps MiConexion.conexion in a new
    ''' FacturacionElectronicaPV.ConexionNet instead of reusing one connection object.
    ''' </summary>
    Dim MiConexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Number of the invoice being corrected. It is compared against the original series number
    ''' stored with the temporary corrective invoice.
    ''' </summary>
    Dim numfacturarectificada As Long
    ''' <summary>
    ''' Document state. The send phase runs only when estado equals one of two values returned by
    ''' c2116125bdef47f9f4bdc5304693b00c1.
    ''' </summary>
    Dim estado As String
    ''' <summary>
    ''' Supplies disco_num and proc, which identify this installation for the licence and
    ''' expiry-date lookups.
    ''' </summary>
    Dim u1 As Utilidades.Utilidades1
    ''' <summary>
    ''' Chooses between the corrective-invoice route and the new-invoice route in both phases.
    ''' </summary>
    Dim esRectificada As Boolean
    ''' <summary>
    ''' Used only by EnviarVerifactu. When True, the send skips the licence check and the expiry
    ''' notice.
    ''' </summary>
    Dim EsOperacionNormal As Boolean
    ''' <summary>
    ''' hayFactura starts False. Only the corrective branch of the first phase can set it, and the
    ''' corrective send that follows does nothing unless it is True.
    ''' </summary>
    Public Sub EnviarTicketBai(esboleta As Boolean)
        Dim hayFactura As Boolean = False
        Dim numFacturaDocumento As Long = 0
        Dim TieneNumFact As Boolean

        ' VB's And does not short-circuit, so all three operands are evaluated. Both certificate
        ' strings must be non-empty, otherwise neither the record preparation nor the send
        ' happens.
        If Principal.TicketbaiActivado And
            FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then
            Dim objconexionTicketbai As New FacturacionElectronicaPV.ConexionNet(MiConexion.conexion)
            ' Checks whether this invoice already has an electronic invoice number. This decides
            ' whether a record is created or reconciled.
            TieneNumFact = FacturacionElectronicaPV.FuncionesComunes.ExisteNumfacturaElectronica(objconexionTicketbai, numfactura, esboleta)
            ' A corrective invoice with no electronic number yet skips all preparation. hayFactura
            ' then stays False, so nothing is sent for it later.
            If esRectificada Then
                'BORRAR EL ANTERIOR SI ES RECTIFICADO
                If TieneNumFact Then
                    'modificacion
                    'RECUPERAR LOS DATOS info
                    Dim baseinicial, impoimpuesto As Double
                    Dim obtenerBaseRectificativa As Double
                    Dim obtenerImporteRectificativa As Double
                    Dim serieNumeroOriginal As Double

                    ' Zeroed before the call so that the base comparison below uses 0 if the call
                    ' leaves it unchanged.
                    baseinicial = 0
                    ' The return value replaces impoimpuesto. It is compared below against the tax
                    ' amount of the temporary corrective invoice.
                    impoimpuesto = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerDatosFactura_F(objconexionTicketbai, numfactura, baseinicial, impoimpuesto, esboleta)
                    obtenerBaseRectificativa = 0
                    serieNumeroOriginal = 0
                    ' Reads the temporary corrective invoice identified by
                    ' Principal.numFactRectificativa, giving its amount, its base and the series
                    ' number of the invoice it corrects.
                    obtenerImporteRectificativa = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F(objconexionTicketbai, Principal.numFactRectificativa, obtenerBaseRectificativa, obtenerImporteRectificativa, serieNumeroOriginal, esboleta)
                    ' `a = b = True` is evaluated as `(a = b) = True`. A match on either the
                    ' amount or the base is enough: for example, amounts of 21.0 and 21.0 set
                    ' hayFactura even when the bases differ.
                    If impoimpuesto = obtenerImporteRectificativa = True Or baseinicial = obtenerBaseRectificativa = True Then
                        hayFactura = True
                    End If
                    ' A Long is compared with a Double here, so a numfacturarectificada of 15
                    ' matches a stored 15.0.
                    If numfacturarectificada = serieNumeroOriginal = True Then
                        hayFactura = True
                    End If
                    ' When hayFactura is set, the temporary header and detail are deleted, and the
                    ' send phase later stores a fresh modification record with a new consecutive
                    ' number.
                    If hayFactura = True Then
                        FacturacionElectronicaPV.FuncionesModificacionFacturas.BorrarCabeceraDetalleRectificativa(objconexionTicketbai, Principal.numFactRectificativa, esboleta)
                    Else 'esta es la verdadera rectificativa
                        FacturacionElectronicaPV.FuncionesModificacionFacturas.ActualizarNumFacturaRectificativa(objconexionTicketbai, Principal.numFactRectificativa, esboleta)
                    End If
                End If

            Else
                ' Only an invoice with no electronic number gets a consecutive number and a stored
                ' record, so saving the same invoice again does not create a second record.
                If TieneNumFact = False Then
                    numFacturaDocumento = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(objconexionTicketbai)
                    FacturacionElectronicaPV.FuncionesComunes.GuardarFacturaElectronica(objconexionTicketbai, esboleta, numFacturaDocumento, numfactura)
                End If
                ' BORRAR EL ANTERIOR SI ES REPETIDO Y VOLVER A ENVIARLO A LA SEDE ELECTRONICA DE HACIENDA
            End If
        End If

        'enviar a la sende electronica de Hacienda
        If Principal.TicketbaiActivado And
        FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then
            ' This condition repeats the guard above, so with certificates present both phases run
            ' in one call.
            Dim MiConexionTBai As New FacturacionElectronicaPV.ConexionNet(MiConexion.conexion)
            'cambio al 3/10/2019
            If FacturacionElectronicaPV.FuncionesComunes.TieneLicenciaActiva(MiConexionTBai, u1.disco_num & u1.proc, True) = True Then
                FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True
            End If
            ' Installation-specific TicketBAI date. The expiry-notice condition below compares it
            ' with today plus 30 days.
            Dim fechatbai As DateTime = FacturacionElectronicaPV.FuncionesComunes.ObtenerFTbai(MiConexionTBai, u1.disco_num, u1.proc)
            If estado = c2116125bdef47f9f4bdc5304693b00c1(7096) Or estado = c2116125bdef47f9f4bdc5304693b00c1(5202) Then
                ' If sending is not possible (button hidden, no internet or an empty certificate
                ' field), the record is marked pending instead of being sent.
                If Principal.MostrarBotonTicketBai = True And Principal.TieneConexionAInternet And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then
                    ' Centres the frame horizontally in Panel1. With a panel width of 600 and a
                    ' frame width of 200, Left is 300 - 100 = 200. The Double result of / is
                    ' converted to Integer on assignment.
                    Me.frEnviandoTicketBai.Left = Me.Panel1.Width / 2 - Me.frEnviandoTicketBai.Width / 2
                    ' Places the frame's top edge at Panel1's vertical midpoint, so the frame sits
                    ' below centre rather than centred.
                    Me.frEnviandoTicketBai.Top = Me.Panel1.Height / 2

                    Me.frEnviandoTicketBai.Visible = True
                    ' Forces an immediate repaint so the label is drawn before the synchronous
                    ' send calls that follow occupy the UI thread.
                    Me.Label21.Refresh()
                    ' The new-invoice route advances the progress bar three times. The corrective
                    ' route advances it four times, and only when hayFactura is True.
                    If esRectificada = False Then
                        Me.ProgressBar1.PerformStep()

                        Dim fact As New FacturacionElectronicaPV.EnviarFacturaPV_F(MiConexionTBai, numfactura, esboleta)

                        Me.ProgressBar1.PerformStep()

                        fact.Enviar()

                        Me.ProgressBar1.PerformStep()
                        ' The notice is shown when licenciaActiva is True or when the date is
                        ' later than 30 days from today. For example, a date 45 days ahead
                        ' triggers it, while one 10 days ahead does not unless licenciaActiva is
                        ' set.
                        If FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True Or DateTime.Now.AddDays(30).Date < fechatbai = True Then
                            FacturacionElectronicaPV.FuncionesComunes.MostrarAvisoCaducidad(MiConexionTBai, u1.disco_num, u1.proc)
                        End If
                    Else
                        ' When hayFactura is False, the frame is shown and then hidden with
                        ' nothing sent.
                        If hayFactura Then
                            Me.ProgressBar1.PerformStep()
                            ' Obtains the next consecutive number, which
                            ' GuardarModificacionFactura then stores with the modification record
                            ' that is sent.
                            numFacturaDocumento = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(MiConexionTBai)

                            Me.ProgressBar1.PerformStep()
                            ' The modification record must be stored before
                            ' ModificacionFacturaPV_F is built from the same invoice numbers and
                            ' sent.
                            FacturacionElectronicaPV.FuncionesModificacionFacturas.GuardarModificacionFactura(MiConexionTBai, Principal.numFactRectificativa, numFacturaDocumento, numfactura, esboleta)
                            Dim fact As New FacturacionElectronicaPV.ModificacionFacturaPV_F(MiConexionTBai, numfactura, Principal.numFactRectificativa, esboleta)
                            Me.ProgressBar1.PerformStep()

                            fact.Enviar()

                            Me.ProgressBar1.PerformStep()
                            If FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True Or DateTime.Now.AddDays(30).Date < fechatbai = True Then
                                FacturacionElectronicaPV.FuncionesComunes.MostrarAvisoCaducidad(MiConexionTBai, u1.disco_num, u1.proc)
                            End If
                        End If
                    End If
                    ' Reached only after the send calls return, so the frame stays visible for the
                    ' whole send.
                    Me.frEnviandoTicketBai.Visible = False
                Else
                    ' Reached only when estado matches one of the two values and sending is not
                    ' possible.
                    FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendiente(MiConexionTBai)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same preparation as EnviarTicketBai, guarded by the VeriFactu settings and certificate. The
    ''' send phase is split by EsOperacionNormal into a branch without and a branch with the licence
    ''' and expiry-notice steps.
    ''' </summary>
    Public Sub EnviarVerifactu(esboleta As Boolean)
        Dim hayFactura As Boolean = False
        Dim numFacturaDocumento As Long = 0
        Dim TieneNumFact As Boolean

        ' Both VeriFactu certificate fields must be non-empty, otherwise no record is prepared and
        ' nothing is sent.
        If Principal.VeriFactuActivado And
            FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then
            Dim objconexionTicketbai As New FacturacionElectronicaPV.ConexionNet(MiConexion.conexion)
            TieneNumFact = FacturacionElectronicaPV.FuncionesComunes.ExisteNumfacturaElectronica(objconexionTicketbai, numfactura, esboleta)
            If esRectificada Then
                'BORRAR EL ANTERIOR SI ES RECTIFICADO
                If TieneNumFact Then
                    'modificacion
                    'RECUPERAR LOS DATOS info
                    Dim baseinicial, impoimpuesto As Double
                    Dim obtenerBaseRectificativa As Double
                    Dim obtenerImporteRectificativa As Double
                    Dim serieNumeroOriginal As Double

                    baseinicial = 0
                    impoimpuesto = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerDatosFactura_F(objconexionTicketbai, numfactura, baseinicial, impoimpuesto, esboleta)
                    obtenerBaseRectificativa = 0
                    serieNumeroOriginal = 0
                    ' Reads the temporary corrective invoice's amount, base and original series
                    ' number for the comparisons that set hayFactura.
                    obtenerImporteRectificativa = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerDatosFacturaRectificativaTemp_F(objconexionTicketbai, Principal.numFactRectificativa, obtenerBaseRectificativa, obtenerImporteRectificativa, serieNumeroOriginal, esboleta)
                    ' As in EnviarTicketBai, a match on either the amount or the base marks the
                    ' temporary corrective invoice for deletion and later re-storage.
                    If impoimpuesto = obtenerImporteRectificativa = True Or baseinicial = obtenerBaseRectificativa = True Then
                        hayFactura = True
                    End If
                    If numfacturarectificada = serieNumeroOriginal = True Then
                        hayFactura = True
                    End If
                    If hayFactura = True Then
                        FacturacionElectronicaPV.FuncionesModificacionFacturas.BorrarCabeceraDetalleRectificativa(objconexionTicketbai, Principal.numFactRectificativa, esboleta)
                    Else 'esta es la verdadera rectificativa
                        FacturacionElectronicaPV.FuncionesModificacionFacturas.ActualizarNumFacturaRectificativa(objconexionTicketbai, Principal.numFactRectificativa, esboleta)
                    End If
                End If

            Else
                ' An invoice that already has an electronic number is not numbered again.
                If TieneNumFact = False Then
                    numFacturaDocumento = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(objconexionTicketbai)
                    FacturacionElectronicaPV.FuncionesComunes.GuardarFacturaElectronica(objconexionTicketbai, esboleta, numFacturaDocumento, numfactura)
                End If
                ' BORRAR EL ANTERIOR SI ES REPETIDO Y VOLVER A ENVIARLO A LA SEDE ELECTRONICA DE HACIENDA
            End If
        End If

        'enviar a la sende electronica de Hacienda
        If EsOperacionNormal Then
            ' When EsOperacionNormal is True, this branch neither checks the licence nor reads the
            ' VeriFactu date, so no expiry notice can appear here.
            If Principal.VeriFactuActivado And
        FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then
                Dim MiConexionTBai As New FacturacionElectronicaPV.ConexionNet(MiConexion.conexion)
                'cambio al 3/10/2019
                If estado = c2116125bdef47f9f4bdc5304693b00c1(7096) Or estado = c2116125bdef47f9f4bdc5304693b00c1(5202) Then
                    ' Uses MostrarBotonVeriFactu instead of the TicketBAI flag. It reuses the same
                    ' progress frame and label for display.
                    If Principal.MostrarBotonVeriFactu = True And Principal.TieneConexionAInternet And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then
                        Me.frEnviandoTicketBai.Left = Me.Panel1.Width / 2 - Me.frEnviandoTicketBai.Width / 2
                        Me.frEnviandoTicketBai.Top = Me.Panel1.Height / 2

                        Me.frEnviandoTicketBai.Visible = True
                        Me.Label21.Refresh()
                        If esRectificada = False Then
                            Me.ProgressBar1.PerformStep()

                            ' Built after the first progress step and sent only after the second,
                            ' so the bar advances in the same order as the TicketBAI route.
                            Dim fact As New FacturacionElectronicaPV.EnviarFacturaVF_F(MiConexionTBai, numfactura, esboleta)
                            Me.ProgressBar1.PerformStep()

                            fact.Enviar()

                            Me.ProgressBar1.PerformStep()

                        Else
                            ' When hayFactura is False, a corrective invoice shows the frame but
                            ' sends nothing.
                            If hayFactura Then
                                Me.ProgressBar1.PerformStep()
                                numFacturaDocumento = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(MiConexionTBai)

                                Me.ProgressBar1.PerformStep()
                                FacturacionElectronicaPV.FuncionesModificacionFacturas.GuardarModificacionFactura(MiConexionTBai, Principal.numFactRectificativa, numFacturaDocumento, numfactura, esboleta)
                                Dim fact As New FacturacionElectronicaPV.ModificacionFacturaVF_F(MiConexionTBai, numfactura, Principal.numFactRectificativa, esboleta)
                                Me.ProgressBar1.PerformStep()

                                fact.Enviar()

                                Me.ProgressBar1.PerformStep()

                            End If
                        End If
                        Me.frEnviandoTicketBai.Visible = False
                    Else
                        ' Marks the record as pending in the VeriFactu tables rather than the
                        ' TicketBAI ones.
                        FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendienteVeriFactu(MiConexionTBai)
                    End If
                End If
            End If
        Else
            If Principal.VeriFactuActivado And
        FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then
                Dim MiConexionTBai As New FacturacionElectronicaPV.ConexionNet(MiConexion.conexion)
                'cambio al 3/10/2019
                If FacturacionElectronicaPV.FuncionesComunes.TieneLicenciaActivaVeriFactu(MiConexionTBai, u1.disco_num & u1.proc, True) = True Then
                    FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True
                End If
                ' The VeriFactu date is compared with today plus 30 days by the same rule as in
                ' the TicketBAI path.
                Dim fVerifactu As DateTime = FacturacionElectronicaPV.FuncionesComunes.ObtenerFVeriFactu(MiConexionTBai, u1.disco_num, u1.proc)
                If estado = c2116125bdef47f9f4bdc5304693b00c1(7096) Or estado = c2116125bdef47f9f4bdc5304693b00c1(5202) Then
                    If Principal.MostrarBotonVeriFactu = True And Principal.TieneConexionAInternet And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then
                        Me.frEnviandoTicketBai.Left = Me.Panel1.Width / 2 - Me.frEnviandoTicketBai.Width / 2
                        Me.frEnviandoTicketBai.Top = Me.Panel1.Height / 2

                        Me.frEnviandoTicketBai.Visible = True
                        Me.Label21.Refresh()
                        If esRectificada = False Then
                            Me.ProgressBar1.PerformStep()

                            Dim fact As New FacturacionElectronicaPV.EnviarFacturaVF_F(MiConexionTBai, numfactura, esboleta)
                            Me.ProgressBar1.PerformStep()

                            fact.Enviar()

                            Me.ProgressBar1.PerformStep()
                            ' The notice appears when licenciaActiva is True or when fVerifactu is
                            ' more than 30 days after today.
                            If FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True Or DateTime.Now.AddDays(30).Date < fVerifactu = True Then
                                FacturacionElectronicaPV.FuncionesComunes.MostrarAvisoCaducidadVeriFactu(MiConexionTBai, u1.disco_num, u1.proc)
                            End If
                        Else
                            ' The corrective send needs hayFactura from the first phase. The
                            ' number, the stored record and the send follow the same order as the
                            ' TicketBAI corrective route.
                            If hayFactura Then
                                Me.ProgressBar1.PerformStep()
                                numFacturaDocumento = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(MiConexionTBai)

                                Me.ProgressBar1.PerformStep()
                                FacturacionElectronicaPV.FuncionesModificacionFacturas.GuardarModificacionFactura(MiConexionTBai, Principal.numFactRectificativa, numFacturaDocumento, numfactura, esboleta)
                                Dim fact As New FacturacionElectronicaPV.ModificacionFacturaVF_F(MiConexionTBai, numfactura, Principal.numFactRectificativa, esboleta)
                                Me.ProgressBar1.PerformStep()

                                fact.Enviar()

                                Me.ProgressBar1.PerformStep()
                                If FacturacionElectronicaPV.FuncionesComunes.licenciaActiva = True Or DateTime.Now.AddDays(30).Date < fVerifactu = True Then
                                    FacturacionElectronicaPV.FuncionesComunes.MostrarAvisoCaducidadVeriFactu(MiConexionTBai, u1.disco_num, u1.proc)
                                End If
                            End If
                        End If
                        Me.frEnviandoTicketBai.Visible = False
                    Else
                        FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendienteVeriFactu(MiConexionTBai)
                    End If
                End If
            End If

        End If


    End Sub

End Class
