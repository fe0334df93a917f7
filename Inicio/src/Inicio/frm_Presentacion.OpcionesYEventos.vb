' Runs the first-setup dialog. It checks that a business name and a country are given, writes the
' entered settings into the CONFIGURACION table through _database, saves the chosen download site
' in a local table, and then closes with DialogResult OK. Focus handlers tint the input box that
' is active and turn it white again when focus leaves. The download-site controls (a combo box, an
' "other" option with its text box, and a label) keep lblSitioDescarga current, and a flag stops
' the combo box and the option from resetting each other.
Imports ConexionBD
Imports System.Management
Imports System.Data.OleDb
Imports System.Web

Namespace Inicio
Partial Public Class frm_Presentacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Immutable pair of strings, fixed at construction and exposed only through read-only
    ''' properties.
    ''' </summary>
    Private Class FlagEntry
        Private _firstValue, _secondValue As String
        Public Sub New(ByVal firstText As String, ByVal secondText As String)
            _firstValue = firstText
            _secondValue = secondText
        End Sub
        Public ReadOnly Property FirstValue() As String
            Get
                Return _firstValue
            End Get
        End Property
        Public ReadOnly Property SecondValue() As String
            Get
                Return _secondValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Accepts as soon as the business name is non-empty; unlike ValidateNameAndCountry it does not
    ''' require a country.
    ''' </summary>
    Private Sub ValidateAndAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Se establece los datos del software al aceptar los datos.
        If txt_Nombre.Text.Length > 0 Then
            CrearOpciones()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Dim respuesta As MsgBoxResult = MsgBox("Indique sus datos.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, NombrePrograma(True))
        End If
    End Sub
    ''' <summary>
    ''' Click handler for cmdAceptar. The name is checked before the country, and the first missing
    ''' field gets focus after its message, so the dialog stays open until both are filled.
    ''' </summary>
    Private Sub ValidateNameAndCountry(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        If txt_Nombre.Text.Length > 0 Then
            If cb_Pais.Text.Length > 0 Then
                CrearOpciones()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Dim respuesta As MsgBoxResult = MsgBox("Indique el Pais para establecer la moneda a utilizar.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, NombrePrograma(True))
                cb_Pais.Focus()
            End If
        Else
            MsgBox("Indique el Nombre de su negocio.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, NombrePrograma(True))
            txt_Nombre.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function
    ''' <summary>
    ''' Builds a single UPDATE with no WHERE clause, so every row of CONFIGURACION receives these
    ''' values; user-typed text fields go through TextoSQL first. It runs before the dialog closes.
    ''' </summary>
    Public Sub CrearOpciones()
        Dim sSQL As String = ""
        sSQL = sSQL & "UPDATE CONFIGURACION " _
            & "SET RazonSocial='" & TextoSQL(txt_Nombre.Text) & "' "
        ' Ejercicio takes today's date as a short date string in the current culture's format.
        sSQL = sSQL & ",Ejercicio=" _
            & "'" & Now.ToShortDateString & "'"
        sSQL = sSQL & ",Mensaje1='" & " ¡Gracias por su compra!" & "'"
        sSQL = sSQL & ",Mensaje2='" & " ¡Recuerda traer esta nota!" & "'"
        sSQL = sSQL & ",Mensaje3='" & "" & "'"
        sSQL = sSQL & ",Moneda='" & TextoSQL(cbMoneda.Text) & "'"
        sSQL = sSQL & ",CambioEuro='" & "" & "'"
        sSQL = sSQL & ",EMail=" _
            & "'" & TextoSQL(txt_Email.Text) & "'"
        ' Decimales is "0" when opt0Dec is checked and "1" otherwise, and that value passes
        ' through CambiaComasPuntos.
        sSQL = sSQL & ",Decimales=" _
            & "'" & CambiaComasPuntos(IIf(opt0Dec.Checked, "0", "1")) & "'"
        sSQL = sSQL & ",ImpuestoInc='" & TextoSQL(cbMoneda.Text) & "'"
        ' When cbImpuesto shows "OT", the rate comes from txtImpuesto, so "OT" with "16" stores
        ' the result for "16". Any other entry uses the combo box text itself.
        sSQL = sSQL & ",ImpuestoIncluido=" _
            & "'" & CambiaComasPuntos(IIf(cbImpuesto.Text = "OT", TextoSQL(txtImpuesto.Text), TextoSQL(cbImpuesto.Text))) & "'"
        sSQL = sSQL & ",Alias='" & "" & "'"
        sSQL = sSQL & ",Clave='" & Clave & "'"
        sSQL = sSQL & ",ClaveInformes='" & "" & "'"
        sSQL = sSQL & ",ClaveBaseDatos='" & TextoSQL(cb_Pais.Text) & "'"
        sSQL = sSQL & ",Responsable='" & "" & "'"
        sSQL = sSQL & ",XMLAutorizados=" & "0"
        sSQL = sSQL & ",RestrictivoZeroLite='0'"
        sSQL = sSQL & ",ConfigurarSeries='" & "0" & "'"
        sSQL = sSQL & ",LimiteProductos=" & c & ""
        sSQL = sSQL & ",ClienteVarios='" & _direccion & "'"
        sSQL = sSQL & ",LimiteVentasLike='"
        sSQL = sSQL & "" & "'"
        sSQL = sSQL & ",Agente='" & "1" & "'"
        sSQL = sSQL & ",Version='" & versionLocal & "'"
        _database.GrabacionBD(sSQL)

        ' A blank download site falls back to this text before the row below is written.
        If Trim(lblSitioDescarga.Text).Length = 0 Then lblSitioDescarga.Text = "Descarga Directa"

        ' The delete runs before the insert, so earlier rows matching 'Update%' are removed first;
        ' the row written is the download site (Variable 'Sitio') of the updates.
        Dim actualizardllActualizacionesLocal As Integer = _database.Delete_BD_Local(tblDescargas, "Accion LIKE 'Update%'")
        Dim actualizardllActualizacionesLocal2 As Integer = _database.Insert_BD_Local(tblDescargas, "Accion@Update;Variable@Sitio;Valor@" & lblSitioDescarga.Text & ";")

    End Sub

    ''' <summary>
    ''' Because sender is Object, BackColor is set through late binding on whichever control gained
    ''' focus.
    ''' </summary>
    Private Sub SetPanelColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Email.GotFocus, cbImpuesto.GotFocus, txtImpuesto.GotFocus, cb_Pais.GotFocus, txt_Nombre.GotFocus, cbMoneda.GotFocus
        sender.BackColor = _highlightColor
    End Sub
    Private Sub ResetBackground(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Email.LostFocus, cbImpuesto.LostFocus, txtImpuesto.LostFocus, cb_Pais.LostFocus, txt_Nombre.LostFocus, cbMoneda.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' The box is hidden first and shown again only for "OT", so choosing any other entry hides the
    ''' free-text tax box.
    ''' </summary>
    Private Sub UpdateTaxVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbImpuesto.SelectedIndexChanged
        txtImpuesto.Visible = False
        If cbImpuesto.Text = "OT" Then txtImpuesto.Visible = True
    End Sub

    Private Sub OnPanelPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frConfInicial.Paint
    End Sub

    Private Sub OnNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTipoPrograma.Click

    End Sub

    ''' <summary>
    ''' Sets the label's background back to transparent on every paint.
    ''' </summary>
    Private Sub SetTransparentBackground(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblTipoPrograma.Paint
        sender.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Runs on Shown, once the form is visible, so the name box can actually take focus.
    ''' </summary>
    Private Sub FocusNameBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txt_Nombre.Focus()
    End Sub

    Private Sub OnSecondNoOpEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovMarquesina.Tick

    End Sub

    ''' <summary>
    ''' True only while SyncDownloadSite checks optOtrasDescargas, so that ActivateOtherDownload
    ''' leaves the combo box selection untouched.
    ''' </summary>
    Private _sincronizandoSitio As Boolean = False
    ''' <summary>
    ''' Clearing txtOtrasDescargas raises CopyOtherDownloadText, which blanks the label while the
    ''' option is checked. The label is set from the combo box afterwards, so the selected site is
    ''' what remains.
    ''' </summary>
    Private Sub SyncDownloadSite(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSitioDescarga.SelectedIndexChanged
        If Trim(cbSitioDescarga.Text).Length > 0 Then
            _sincronizandoSitio = True
            optOtrasDescargas.Checked = True
            _sincronizandoSitio = False
            txtOtrasDescargas.Text = ""
            txtOtrasDescargas.Visible = True
        End If
        lblSitioDescarga.Text = cbSitioDescarga.Text
    End Sub
    Private Sub ActivateOtherDownload(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOtrasDescargas.CheckedChanged
        If optOtrasDescargas.Checked = True Then
            ' When the user clicks the option, the combo box resets to its first item, which
            ' raises SyncDownloadSite again. During a sync the flag skips this step, so the chosen
            ' site is kept.
            If Not _sincronizandoSitio Then cbSitioDescarga.SelectedIndex = 0
            txtOtrasDescargas.Visible = True
            txtOtrasDescargas.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Typed text reaches the label only while the "other" option is checked.
    ''' </summary>
    Private Sub CopyOtherDownloadText(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtrasDescargas.TextChanged
        If optOtrasDescargas.Checked = True Then
            lblSitioDescarga.Text = txtOtrasDescargas.Text
        End If
    End Sub

End Class
End Namespace
