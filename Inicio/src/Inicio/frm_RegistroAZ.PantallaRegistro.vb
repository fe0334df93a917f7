Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports Licensing

Namespace Inicio
Partial Public Class frm_RegistroAZ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting DialogResult before closing makes a caller that opened this form with ShowDialog get
    ''' Cancel back.
    ''' </summary>
    Private Sub OnCancelClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The background takes the bar colour from the shared colour scheme before the screen is
    ''' built, so PantallaInicial runs with the final colour already set.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = _colorScheme.ObtenerColor_Barras

        PantallaInicial()

    End Sub

    ''' <summary>
    ''' Builds the machine code, reads the license type, fills the "###" placeholders in the labels
    ''' and then shows or hides buttons. Button visibility depends on the license type and on
    ''' whether a pending auto-registration row has a Tiempo value.
    ''' </summary>
    Public Sub PantallaInicial()
        _machineCode = TrialLicense.BuildRegistrationInfo(_appMode, _databasePath, TrialLicense.KeyPart, _connection)

        ' The license helper is created after the machine code and gets the same connection, path,
        ' key part and mode, so both read the same database.
        _licenseUtils = New Utilidades.Utilidades1(_connection, _databasePath, TrialLicense.KeyPart, _appMode, AppInfo.StartupDirectory)
        _licenseType = _licenseUtils.ObtenerTipoLic

        Label4.Text = Label4.Text.Replace("###", Now.ToShortDateString)
        _hashedKey = TrialLicense.ParseStoredKey(_databasePath & TrialLicense.KeyPart)

        ' The title gets "True" when the mode is SYSTEM and "False" for any other mode, followed
        ' by the stored key.
        lblTitulo.Text = lblTitulo.Text & " " & IIf(_appMode = "SYSTEM", "True", "False") _
        & " " & _hashedKey

        If _appMode = "DEMO" Then
            Label7.Text = Replace(Label7.Text, "###", "Empresas Autorizadas")

            Label3.Text = Label3.Text.Replace("### ###", "###")

        End If

        'comprobamos si hay una solicitud de auto registro pendiente
        Dim strSQL As String = ""
        ' Only the first row is read. If there is no row, strSQL stays empty, which later allows
        ' Button1 to be shown.
        Dim cmd = New OleDbCommand("SELECT * from " & _databasePath & TrialLicense.DatabaseSuffix & "'", _connection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        If dr.Read Then strSQL = dr("Tiempo")
        dr.Close()
        cmd.Dispose()

        cmdRecuperacion.Visible = True

        ' For example, "NORMAL" hides Button1. Any type outside these five shows Button1 only when
        ' no Tiempo was read; otherwise Button1 keeps the visibility it had in the designer.
        If _licenseType = "PRUEBA" Or _licenseType = "NIVEL-AZ" Or _licenseType = "NIVEL-CONTROL-ADMINISTRATIVO" Or _licenseType = "NORMAL" Or _licenseType = "OTRO" Then
            Button1.Visible = False
        Else

            If strSQL.Length = 0 Then
                Button1.Visible = True
            End If

        End If
        cmdAyuda.Visible = True
        cmdYoutube.Visible = True
        ' The video button takes the help button's location, so the two visible buttons sit in the
        ' same place.
        cmdYoutube.Location = cmdAyuda.Location
        If _appMode = "SYSTEM" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True

        End If

        'Control de horas por si va muy rápido
        lblAvisoHora.Visible = True
        cmdRegistrar.Visible = True

        ' HasActiveTimeLimit also rewrites lblAvisoHora.Text with the retry time, so it has to run
        ' for the notice to show that time.
        If HasActiveTimeLimit() = True Then
            cmdRegistrar.Visible = True
            lblAvisoHora.Visible = True
        End If

        cmdSolicitar.BackColor = System.Drawing.Color.LimeGreen
        ' The number-entry panel and the request button appear only when the registration date
        ' check passes and number entry is not already enabled.
        If TrialLicense.ComprobarFechaRegistroAZ() = True And _isNumberEntryEnabled = False Then
            frInsertarRegistro.Visible = True
            cmdSolicitar.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Returns True while the current time is before Tiempo plus Horas. For example, a start at
    ''' 10:00 with Horas = 24 stays True until 10:00 the next day.
    ''' </summary>
    Private Function HasActiveTimeLimit() As Boolean
        HasActiveTimeLimit = False
        Dim strSQL As String = "SELECT * from " & _databasePath & TrialLicense.DatabaseSuffix & "'"
        Dim CmdAutoRegistro = New OleDbCommand(strSQL, _connection)
        Dim drAutoregistro As OleDbDataReader = CmdAutoRegistro.ExecuteReader()
        If drAutoregistro.Read Then
            ' Tiempo holds DateTime ticks. A null value becomes 0, which is the year 1 date, so
            ' the limit has already passed unless Horas is enormous.
            Dim lTicks As Long = IIf(IsDBNull(drAutoregistro("Tiempo")), 0, CLng(drAutoregistro("Tiempo")))
            Dim dFecha As Date = New Date(lTicks)
            Dim nHoras As Integer = IIf(IsDBNull(drAutoregistro("Horas")), 0, drAutoregistro("Horas"))
            If DateTime.Now < dFecha.AddHours(nHoras) Then
                lblAvisoHora.Text = "La instalación todavía no se ha procesado, Vuelva a Intentarlo Después del " & dFecha.AddHours(nHoras).ToShortDateString & " " & dFecha.AddHours(nHoras).ToShortTimeString
                HasActiveTimeLimit = True
            End If
        End If
        ' The reader is closed before the command is disposed so the shared connection is free for
        ' the next command.
        drAutoregistro.Close()
        CmdAutoRegistro.Dispose()
    End Function

    Private Sub OnHelpClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        ' Process.Start opens the .mht file with whatever program the system associates with that
        ' file type.
        If File.Exists(Application.StartupPath & "\Audio_ARGAZ.mht") Then
            Dim blib = Process.Start(Application.StartupPath & "\Audio_ARGAZ.mht")
        Else
            Dim ms As MsgBoxResult = MsgBox("El archivo " & vbCrLf & Application.StartupPath & " no ha sido encontrado !!" & vbCrLf &
            "Contacte con su distribuidor para solicitar el vídeo", MsgBoxStyle.Information, "Atención")
        End If
    End Sub

    Private Sub OnPanelPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frConfirmacion.Paint

    End Sub

    ''' <summary>
    ''' One handler serves all the listed labels and the panel. It resets the colours on every paint
    ''' through late binding on sender.
    ''' </summary>
    Private Sub ApplyLabelColors(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label8.Paint, Label7.Paint, Label4.Paint, lblAvisoHora.Paint, Label6.Paint, Label5.Paint, Label3.Paint, Label1.Paint, frInsertarRegistro.Paint, Label2.Paint
        sender.BackColor = System.Drawing.Color.Transparent
        sender.ForeColor = System.Drawing.Color.Black

    End Sub

    Private Sub ReservedHandler()

    End Sub

    ''' <summary>
    ''' The highlight plus SelectAll lets the user overwrite a block by typing. OnTextBoxLeave
    ''' restores the white background.
    ''' </summary>
    Private Sub OnTextBoxEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt4.GotFocus, _
     txt3.GotFocus, txt2.GotFocus, txt1.GotFocus

        Dim txt As TextBox = CType(sender, TextBox)
        txt.BackColor = Color.Yellow
        txt.SelectAll()

    End Sub

    Private Sub OnTextBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt4.LostFocus, _
     txt3.LostFocus, txt2.LostFocus, txt1.LostFocus
        sender.BackColor = Color.White

    End Sub

    Private Sub OnRegisterClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistrar.Click
        _clickCount += 1

        ' With all five boxes empty the joined text is "----" (4 characters), so the check below
        ' needs at least 3 typed characters.
        Dim lCadenaRegistro As String() = New String() {txt1.Text, "-", txt2.Text, "-", txt3.Text, "-", txt4.Text, "-", txt5.Text}
        Dim strMostrarRegistro As String = String.Concat(lCadenaRegistro)

        If strMostrarRegistro.Length > 6 Then
            strMostrarRegistro = Trim(strMostrarRegistro)

            strMostrarRegistro = strMostrarRegistro.Replace(" ", "")

            If IsLicenseValid(strMostrarRegistro) = True Then

                Dim res = ""

                If TrialLicense.ComprobarFechaRegistroAZ() = True Then
                Else

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hex of the ticks, a hyphen, then the code. For example, ticks 255 and code 7 give "FF-7".
    ''' </summary>
    Private Function BuildRequestCode(ByVal fecha As DateTime, ByVal Codigo As Integer) As String

        Dim strToken As String = ""
        strToken = Hex(fecha.Ticks) & "-" & Codigo

        Return strToken
    End Function

    ''' <summary>
    ''' Any missing segment, short substring, non-numeric text or impossible date throws an
    ''' exception and yields False. The input must be longer than 16 characters.
    ''' </summary>
    Private Function IsLicenseValid(ByVal ArchRegistroCifrado As String) As Boolean
        IsLicenseValid = False

        If ArchRegistroCifrado.Length > 16 Then

            Try
                Dim cadena As String = ArchRegistroCifrado
                Dim aCadena As String() = cadena.Split(CChar("-"))

                Dim _nAño As Integer = aCadena(2).Substring(0, 4)
                Dim _nMes As Integer = aCadena(1).Substring(4)
                Dim _nDia As Integer = aCadena(2).Substring(6, 2)
                ' The year is "20" plus the characters of the first segment from index 16 on. For
                ' example, "27" gives 2027. Implicit string-to-Integer conversion applies here.
                Dim _nAñoPrevistoValidez As Integer = "20" & aCadena(0).Substring(16)
                Dim dFecha As DateTime

                dFecha = New DateTime(_nAñoPrevistoValidez, _nMes, _nDia)

                ' The license counts as valid only if the decoded date is more than 13 months
                ' after today.
                If dFecha > Date.Now.AddMonths(13) Then
                    IsLicenseValid = True
                Else
                    IsLicenseValid = False
                End If
            Catch ex As Exception 'error al registrar
                IsLicenseValid = False

            End Try
        End If

    End Function

    Private Sub InsertRequest()
        Dim strSQL As String = "INSERT INTO " & _databasePath & TrialLicense.DatabaseSuffix & "'"
        Dim CmdInsert = New OleDbCommand(strSQL, _connection)
        ' ExecuteNonQuery returns the affected-row count into nFilas.
        Dim nFilas As Integer = CmdInsert.ExecuteNonQuery()

    End Sub

    Private Sub ExecuteRegistryUpdate()
        ' The table name is built the same way as in the SELECT and INSERT, so all three work on
        ' the same auto-registration table.
        Dim strSQL As String = "UPDATE " & _databasePath & TrialLicense.DatabaseSuffix & "'"
        Dim CmdInsert = New OleDbCommand(strSQL, _connection)
        CmdInsert.ExecuteNonQuery()

    End Sub

End Class
End Namespace
