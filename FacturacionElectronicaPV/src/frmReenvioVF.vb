' Shows a dialog that re-sends one invoice number to a remote server. On accept, it checks for an
' internet connection and uses the lowercased database name held in tipo_programa to pick one of
' three send routines, then closes. Each routine reads the newest FVentaPV row for the number,
' logs the action through Update_BD_Local, and passes the row's series fields to a sender object.
' The sender's class depends on the routine, the series kind in _tipo and the boleta flag. The
' constructor must run first, because it builds the form, sets tipo_programa and stores the
' number, kind and flag that the routines read.
Imports System.Data.OleDb

Imports System.Web

Public Class frmReenvioVF

    ''' <summary>
    ''' Taken from _bd in the constructor. obtenerNombreBD reads its DataSource, ConnectionString
    ''' and Database, and the colouring, resizing and translation helpers receive it as their
    ''' connection.
    ''' </summary>
    Dim _conexion As OleDbConnection
    Dim _colorear As ColorearNet
    ''' <summary>
    ''' TraducirControles translates the form only when this value differs from its initializer.
    ''' Nothing in this class assigns it afterwards.
    ''' </summary>
    Dim _BoletinProgramador As String = "Internetna"
    Dim _Idiomas As IdiomasNet
    Dim _Redimensionar As RedimensionarNet
    Dim _bd As ConexionNet
    ''' <summary>
    ''' Invoice number shown in Label1. It is used as the id_sq_tpvm_Gplus key in every FVentaPV
    ''' query and inside every logged action text.
    ''' </summary>
    Dim _num As Long
    ''' <summary>
    ''' Compared with VARIABLES.SERIES_ALTAS, SERIES_MODIFICACIONES and SERIES_ANULACIONES to decide
    ''' which block of a send routine runs. A value matching none of them means no sender is
    ''' created.
    ''' </summary>
    Dim _tipo As String = ""
    ''' <summary>
    ''' Holds the constructor's Boolean in its string form ("True" or "False"). Every use converts
    ''' it back with CBool before testing it.
    ''' </summary>
    Dim _esBoleta As String = ""
    ''' <summary>
    ''' Order matters here: the colour and resize helpers must exist before lanzarPrincipal uses
    ''' them. InitializeComponent, called inside lanzarPrincipal, must run before TraducirControles
    ''' walks the controls and before lblTitulo is read for the caption.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal posicion As Point, ByVal tamaño As Size, ByVal _numero As Long, ByVal _tipo As String, ByVal _esBoleta As Boolean)
        Me._bd = _bd
        _conexion = _bd._conexion
        Me._tipo = _tipo
        _num = _numero
        Me._esBoleta = _esBoleta
        ' The helper key joins the executing assembly's name, an apostrophe (Chr(39)) and this
        ' form's full type name. disco_num and procesador are passed through as they stand.
        _colorear = New ColorearNet(_conexion, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + Chr(39) + Me.GetType().ToString)
        _Redimensionar = New RedimensionarNet(_conexion, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion)
        TraducirControles()
        Me.Text = lblTitulo.Text
    End Sub


    ''' <summary>
    ''' Passes the whole form to the translator, so it has to run after the controls exist.
    ''' </summary>
    Private Sub TraducirControles()
        If _BoletinProgramador <> "Internetna" Then
            _Idiomas = New IdiomasNet
            _Idiomas.TraducirFormulario(_conexion, Me)
        End If
    End Sub

    ''' <summary>
    ''' Creates the controls, colours them and scales the form from its designed width and height to
    ''' tamaño. It then stores the database name in tipo_programa, which cmdAceptar_Click later
    ''' tests to choose a send routine.
    ''' </summary>
    Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        _colorear.ColorearFormulario(Me)
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        ' obtenerNombreBD returns uppercase text. Lowering it here lets the Contains tests in
        ' cmdAceptar_Click compare against lowercase literals.
        tipo_programa = obtenerNombreBD()
        tipo_programa = tipo_programa.ToLower
    End Sub
    ''' <summary>
    ''' Derives a name from the data source file. For example, a DataSource of C:\datos\ABC_01.mdb
    ''' has the file name ABC_01.mdb, its part before the first underscore is ABC, and the result is
    ''' ABC. A file name with no underscore keeps its whole name, so ABC.mdb gives ABC.MDB.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim sBd As String = ""

        sBd = Split(IO.Path.GetFileName(_conexion.DataSource), "_")(0)
        ' When the lowercased connection string contains either marker, the connection's Database
        ' name replaces the file-derived name. It is still uppercased on return.
        If LCase(_conexion.ConnectionString).Contains("licensedatasourcealvatecga27f") _
            Or LCase(_conexion.ConnectionString).Contains("licensedatasourceinnoatruser") Then sBd = _conexion.Database

        Return UCase(sBd)
    End Function


    ''' <summary>
    ''' Replaces the placeholder 999999 in Label1's designed text with the invoice number. The
    ''' number only appears if the label text contains that exact placeholder.
    ''' </summary>
    Private Sub frmReenvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = Label1.Text.Replace("999999", _num)
    End Sub

    ''' <summary>
    ''' Routing is by substring of tipo_programa, and the first matching group wins. Any name
    ''' matching neither of the first two groups goes to EnvioAutomaticoTicketbai_tpv. The dialog
    ''' result is set to OK in both branches, including when no connection is found.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If FuncionesComunes.TieneConexionAInternet() Then
            TmrContador.Enabled = True
            Label2.Text = "..."
            If tipo_programa.ToLower.Contains("pelderix") Or tipo_programa.ToLower.Contains("innotalnovia") Or tipo_programa.ToLower.Contains("prostalnovia") Then
                EnvioAutomaticoTicketbai()
            ElseIf tipo_programa.ToLower.Contains("alvatecga") Or tipo_programa.ToLower.Contains("plannergas") Or tipo_programa.ToLower.Contains("zentalor") Then
                EnvioAutomaticoTicketbai_Facturacion()
            Else
                EnvioAutomaticoTicketbai_tpv()

            End If
        Else
            MsgBox("ALVATEC RMR detecta que no hay conexion a Internet", vbInformation, "ATENCION")
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles only records whose boleta flag is false, because each of its three blocks requires
    ''' Not CBool(_esBoleta). With the flag true, nothing is sent. TopMost is cleared first, so
    ''' other windows can come in front of the form during the send.
    ''' </summary>
    Sub EnvioAutomaticoTicketbai()
        TopMost = False
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If _tipo = VARIABLES.SERIES_ALTAS And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            ' The log text appends _num and then 1 (flag false) or 2 (flag true) with no
            ' separator. For example, _num 1234 with the flag false ends the text with "12341".
            Dim sAccion As String = "Enviando factura Alta VF al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            ' TOP 1 with ORDER BY FechaHora DESC selects only the newest row for the number, so
            ' the Do While loop runs at most once, and a missing row means nothing is sent. The
            ' alta and modification blocks accept EnviadoTicketBai of 0 or above; the anulación
            ' block requires 1 or above.
            Dim sSQLcondi1 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi1)
            Do While (dtrAux1.Read())
                ' The bar advances one step per row and wraps back to 0 once it reaches Maximum,
                ' so later steps keep moving it.
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nserieFact) Then
                    Dim sys As String = "AltaVerifactu"
                    ' If a file named after the series exists in the startup folder, the mode
                    ' switches from AltaVerifactu to ReenvioAltaVerifactu. For example, nserieFact
                    ' A15 looks for StartupPath\A15.xml.
                    Dim Ruta As String = Application.StartupPath & "\" & dtrAux1!nserieFact & ".xml"
                    If IO.File.Exists(Ruta) Then
                        sys = "ReenvioAltaVerifactu"
                    End If
                    Dim utz4 As SubsanacionAltaVF_R = New SubsanacionAltaVF_R(_bd, dtrAux1!nSerieFact, False, sys)
                    utz4.Enviar()
                    ' When the sender reports a server error, the routine returns at once. The
                    ' lines after the loop, including dtrAux1.Close and the later blocks, do not
                    ' run in that case.
                    If utz4.ErrorServidor Then Exit Sub
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        ' Between blocks, a full bar is reset to 0 so the next block starts its progress from
        ' empty.
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        If _tipo = VARIABLES.SERIES_MODIFICACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Modificada al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2) & ""
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi2 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi2)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                ' Both the original and the rectifying series must be present. This sender takes
                ' them in the order (nSerieFact_Ini, nSerieFactRec).
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) And Not IsDBNull(dtrAux1!nSerieFactRec) Then
                    Dim utz4 As ModificacionFacturaPV_R = New ModificacionFacturaPV_R(_bd, dtrAux1!nSerieFact_Ini, dtrAux1!nSerieFactRec, False)
                    utz4.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        If _tipo = VARIABLES.SERIES_ANULACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            sCadena &= ""
            Dim sAccion As String = "Enviando factura Anulada al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            ' Only a row already marked with EnviadoTicketBai of 1 or above qualifies for the
            ' anulación send.
            Dim sSQLcondi3 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=1 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi3)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) Then
                    Dim utz As SubsanacionAnulacionPV_R = New SubsanacionAnulacionPV_R(_bd, dtrAux1!nSerieFact_Ini, False)
                    utz.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()
            ' Fills the bar only at the end of this block. When _tipo selects another block, the
            ' bar keeps whatever value it last reached.
            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
            ProgressBar1.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Unlike EnvioAutomaticoTicketbai, this routine has a separate block for each series kind with
    ''' the boleta flag both false and true, and passes the flag on to the sender classes. For
    ''' modifications, it uses esAbono to choose between AbonoFacturaPV_F and
    ''' ModificacionFacturaPV_F.
    ''' </summary>
    Sub EnvioAutomaticoTicketbai_Facturacion()
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If _tipo = VARIABLES.SERIES_ALTAS And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Alta VF al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi1 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi1)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nSerieFact) Then
                    Dim sys As String = "AltaVerifactu"
                    Dim Ruta As String = Application.StartupPath & "\" & dtrAux1!nserieFact & ".xml"
                    If IO.File.Exists(Ruta) Then
                        sys = "ReenvioAltaVerifactu"
                    End If
                    Dim utz4 As SubsanacionAltaPV_F = New SubsanacionAltaPV_F(_bd, dtrAux1!nSerieFact, False, sys)
                    utz4.Enviar()
                    ' Only this non-boleta alta stops on ErrorServidor. The boleta alta block
                    ' below ignores that flag and continues.
                    If utz4.ErrorServidor Then Exit Sub
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        If _tipo = VARIABLES.SERIES_ALTAS And CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Alta VF al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi1 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi1)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nserieFact) Then
                    Dim sys As String = "AltaVerifactu"
                    Dim Ruta As String = Application.StartupPath & "\" & dtrAux1!nserieFact & ".xml"
                    If IO.File.Exists(Ruta) Then
                        sys = "ReenvioAltaVerifactu"
                    End If
                    ' The third argument True tells the sender this is the boleta case, matching
                    ' the block's condition.
                    Dim utz4 As SubsanacionAltaPV_F = New SubsanacionAltaPV_F(_bd, dtrAux1!nserieFact, True, sys)
                    utz4.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        If _tipo = VARIABLES.SERIES_MODIFICACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            ' The literal 3 here, and 4 in the boleta block below, take the place of the 1/2
            ' suffix used in the other log texts. For example, _num 1234 ends with "12343".
            Dim sAccion As String = "Enviando factura Modificada al servidor Alvatec Agencia Tributaria: " & _num & "" & 3 & ""
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi2 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi2)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) And Not IsDBNull(dtrAux1!nSerieFactRec) Then
                    ' esAbono looks the rectifying number up in fventacabrec. Note that the abono
                    ' sender takes (nSerieFactRec, nSerieFact_Ini), the reverse order of the
                    ' modification sender in the Else branch.
                    If esAbono(CLng(dtrAux1!nSerieFactRec), False) Then
                        Dim utz3 As AbonoFacturaPV_F = New AbonoFacturaPV_F(_bd, dtrAux1!nSerieFactRec, dtrAux1!nSerieFact_Ini, False)
                        utz3.Enviar()
                    Else
                        Dim utz4 As ModificacionFacturaPV_F = New ModificacionFacturaPV_F(_bd, dtrAux1!nSerieFact_Ini, dtrAux1!nSerieFactRec, False)
                        utz4.Enviar()
                    End If
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        If _tipo = VARIABLES.SERIES_MODIFICACIONES And CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Modificada al servidor Alvatec Agencia Tributaria: " & _num & "" & 4 & ""
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi2 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi2)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) And Not IsDBNull(dtrAux1!nSerieFactRec) Then
                    ' Passing True makes esAbono read nSerieFactBol_ini instead of nSerieFact_ini.
                    If esAbono(CLng(dtrAux1!nSerieFactRec), True) Then
                        Dim utz3 As AbonoFacturaPV_F = New AbonoFacturaPV_F(_bd, dtrAux1!nSerieFactRec, dtrAux1!nSerieFact_Ini, True)
                        utz3.Enviar()
                    Else
                        Dim utz4 As ModificacionFacturaPV_F = New ModificacionFacturaPV_F(_bd, dtrAux1!nSerieFact_Ini, dtrAux1!nSerieFactRec, True)
                        utz4.Enviar()
                    End If
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        If _tipo = VARIABLES.SERIES_ANULACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            sCadena &= ""
            Dim sAccion As String = "Enviando factura Anulada al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            ' As in the other routines, anulación only considers a row already marked as sent
            ' (EnviadoTicketBai of 1 or above).
            Dim sSQLcondi3 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=1 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi3)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) Then
                    Dim utz As SubsanacionAnulacionPV_F = New SubsanacionAnulacionPV_F(_bd, dtrAux1!nSerieFact_Ini, False)
                    utz.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If

        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        If _tipo = VARIABLES.SERIES_ANULACIONES And CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            sCadena &= ""
            Dim sAccion As String = "Enviando factura Anulada al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi3 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=1 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi3)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) Then
                    Dim utz As SubsanacionAnulacionPV_F = New SubsanacionAnulacionPV_F(_bd, dtrAux1!nSerieFact_Ini, True)
                    utz.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If

        ' Unconditional final fill: whichever block ran, or none, the bar ends full before the
        ' dialog closes.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()


    End Sub

    ''' <summary>
    ''' Same structure as the non-boleta blocks of EnvioAutomaticoTicketbai_Facturacion, but using
    ''' the _T sender classes. There are no boleta blocks, so with the flag true only the final bar
    ''' fill happens.
    ''' </summary>
    Sub EnvioAutomaticoTicketbai_tpv()
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If _tipo = VARIABLES.SERIES_ALTAS And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Alta VF al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi1 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi1)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nserieFact) Then
                    Dim sys As String = "AltaVerifactu"
                    Dim Ruta As String = Application.StartupPath & "\" & dtrAux1!nserieFact & ".xml"
                    If IO.File.Exists(Ruta) Then
                        sys = "ReenvioAltaVerifactu"
                    End If
                    Dim utz4 As SubsanacionAltaPV_T = New SubsanacionAltaPV_T(_bd, dtrAux1!nserieFact, False, sys)
                    utz4.Enviar()
                    ' As in the other alta blocks, a server error returns at once and skips the
                    ' reader Close and the final fill.
                    If utz4.ErrorServidor Then Exit Sub
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        If _tipo = VARIABLES.SERIES_MODIFICACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            Dim sAccion As String = "Enviando factura Modificada al servidor Alvatec Agencia Tributaria: " & _num & "" & 3 & ""
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi2 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & " AND EnviadoTicketBai>=0 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi2)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                Me.ProgressBar1.Refresh()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) And Not IsDBNull(dtrAux1!nSerieFactRec) Then
                    ' esAbono with False reads nSerieFact_ini. A non-empty value routes the send
                    ' to AbonoFacturaPV_T; otherwise it goes to ModificacionFacturaPV_T.
                    If esAbono(CLng(dtrAux1!nSerieFactRec), False) Then
                        Dim utz3 As AbonoFacturaPV_T = New AbonoFacturaPV_T(_bd, dtrAux1!nSerieFactRec, dtrAux1!nSerieFact_Ini, False)
                        utz3.Enviar()
                    Else
                        Dim utz4 As ModificacionFacturaPV_T = New ModificacionFacturaPV_T(_bd, dtrAux1!nSerieFact_Ini, dtrAux1!nSerieFactRec, False)
                        utz4.Enviar()
                    End If
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()

        End If
        If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        If _tipo = VARIABLES.SERIES_ANULACIONES And Not CBool(_esBoleta) Then
            'tabla FVentaCab
            Dim sCadena As String = ""
            sCadena = ""
            sCadena &= ""
            Dim sAccion As String = "Enviando factura Anulada al servidor Alvatec Agencia Tributaria: " & _num & "" & IIf(Not CBool(_esBoleta), 1, 2)
            _bd.Update_BD_Local("FVentaCab", sCadena, "", False, sAccion, False, "", "", "", -1)
            Dim sSQLcondi3 = "select top 1 * from FVentaPV where id_sq_tpvm_Gplus=" & _num & "  AND EnviadoTicketBai>=1 ORDER BY FechaHora DESC"
            Dim dtrAux1 As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQLcondi3)
            Do While (dtrAux1.Read())
                Me.ProgressBar1.PerformStep()
                If Not IsDBNull(dtrAux1!nSerieFact_Ini) Then
                    Dim utz As SubsanacionAnulacionPV_T = New SubsanacionAnulacionPV_T(_bd, dtrAux1!nSerieFact_Ini, False)
                    utz.Enviar()
                End If
                If Me.ProgressBar1.Value >= Me.ProgressBar1.Maximum Then
                    Me.ProgressBar1.Value = 0
                End If
            Loop
            dtrAux1.Close()
        End If
        ' Fills the bar whichever block ran, since this line sits outside every If.
        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub


    ''' <summary>
    ''' Returns True when the fventacabrec row for numRet has a non-empty value in nSerieFact_ini,
    ''' or in nSerieFactBol_ini when esBoleta is true. No row, DBNull or an empty string all give
    ''' False. For example, a stored value of R7 gives True.
    ''' </summary>
    Function esAbono(numRet As Long, ByVal esBoleta As Boolean) As Boolean
        Dim resultado As Boolean = False
        Dim sSQL As String = "select nSerieFact_ini from fventacabrec where id_sq_tpvm_Gplus=" & numRet
        If esBoleta Then sSQL = "select nSerieFactBol_ini from fventacabrec where id_sq_tpvm_Gplus=" & numRet
        Dim dtr As DataTableReader = _bd.ConsultaBD_DataTableReader(sSQL)
        If dtr.Read Then
            ' Only the first column of the first row is tested, and DBNull is checked before
            ' ToString so a null never counts as a value.
            If Not IsDBNull(dtr(0)) Then If dtr(0).ToString.Length > 0 Then resultado = True
        End If
        dtr.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Closes without setting DialogResult, unlike cmdAceptar_Click, which sets OK before closing.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
End Class
