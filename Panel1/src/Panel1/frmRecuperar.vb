' Runs a repair step for the program's license data. On Load it builds the Utilidades1 helper from
' TrialValidator values and decides whether a notice panel replaces the main panel. On
' confirmation it shows a short code and opens a request built from local database rows and
' license details. It then asks the helper to repair terminal data, create two files and record
' the reason. util1 is only created in the Load handler, so the accept handler and EnvioDudas
' depend on Load having run first.
Imports System.Globalization
Imports Licensing

Namespace Panel1
Public Class frmRecuperar

    'Variables Globales
    Private util1 As Utilidades.Utilidades1

    ''' <summary>
    ''' The constructor delegates to lanzarPrincipal, so the designer controls exist and the form is
    ''' scaled before Load runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        'Redimensiono el formulario
        Dim oRedim As New Redimensionar.Redimensionar
        ' Scales the form from its design size to the primary screen's working area, which leaves
        ' out the taskbar.
        oRedim.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        Dim respuesta As Object
        ' Only a Yes answer continues; any other answer leaves the form as it was.
        respuesta = MsgBox("Seguir proceso de reparación?", vbCritical + vbYesNo, "Atencion")
        If respuesta = vbYes Then
            ' The code is the day of the month joined to the user name and cut to 7 characters;
            ' day 5 with user "garcia01" gives "5garcia". It must be set before EnvioDudas,
            ' because the request text reads lbl_numero.Text.
            lbl_numero.Text = Mid(CStr(Date.Now.Day) + TrialValidator.UserName, 1, 7)
            lbl_numero.BackColor = Color.White
            ' The request is sent before the repair calls. When there is no connection EnvioDudas
            ' only shows a message, and the steps below still run.
            EnvioDudas()
            util1.RepararDatosTerminal(StringTable.GetString(4025))
            util1.RepararDatosTerminal(StringTable.GetString(4038))
            util1.RegOkWin()
            ' Both files are created through the helper in the application's startup folder.
            Dim okDlls As Boolean = util1.crearArchivo(Application.StartupPath + "\dlls.dll")
            Dim okBD As Boolean = util1.crearArchivo(Application.StartupPath + "\DllBD.dll")
            ' Swaps the accept button for the frame that shows the code, placed where Panel1 sits.
            cmdAceptar.Visible = False
            fr_number.Visible = True
            fr_number.Location = Panel1.Location
            util1.GuardarMotivo("REPARADO_ACCEDIENDO")

        End If
    End Sub
    Private Sub frmRecuperar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The helper is built here rather than in the constructor, so every later use of util1
        ' assumes Load has already run.
        util1 = New Utilidades.Utilidades1(TrialValidator.Connection, TrialValidator.UserName, TrialValidator.ProductKey, TrialValidator.PrimaryText, Application.StartupPath)
        ' The same table string replaces the [PRODUCTO] placeholder in three labels.
        Label8.Text = Replace(Label8.Text, "[PRODUCTO]", StringTable.GetString(4143))
        Label3.Text = Replace(Label3.Text, "[PRODUCTO]", StringTable.GetString(4143))
        Label5.Text = Replace(Label5.Text, "[PRODUCTO]", StringTable.GetString(4143))
        'iniciando mensaje gratuito
        frAvisoGratuitos.Visible = True
        ' The notice is always shown and centred. Its top sits a quarter of its own height above
        ' frHijo's midpoint; with frHijo 400 high and the notice 200 high, Top = 200 - 50 = 150.
        frAvisoGratuitos.Top = (frHijo.Height / 2) - (frAvisoGratuitos.Height / 4)
        frAvisoGratuitos.Left = (frHijo.Width / 2) - (frAvisoGratuitos.Width / 2)
        ' Only the two branches below hide fr_Principal; for other license types it keeps its
        ' designer visibility.
        If util1.ObtenerTipoLic = Utilidades.Utilidades1.eTipoLicencia.Gratuita Then
            frAvisoGratuitos.Visible = True
            fr_Principal.Visible = False
        ElseIf util1.ObtenerTipoLic = Utilidades.Utilidades1.eTipoLicencia.LimitadaPorNumero And util1.numeroActual(StringTable.GetString(4025)) < 6 Then
            frAvisoGratuitos.Visible = True
            fr_Principal.Visible = False
        End If
    End Sub

#Region "Otras Funciones"
    ''' <summary>
    ''' Gathers agency, activation and license data, builds a URL by alternating table strings with
    ''' values, and points a WebBrowser at it. When the user is not connected it only shows a
    ''' message.
    ''' </summary>
    Private Sub EnvioDudas()
        If TrialValidator.Usuario_conectado() Then
            Dim empresa As String = ""
            Dim sucursal As String = ""
            Dim razon_social As String = ""
            Dim mac As String = ""
            Dim codActivacion As String = ""
            Dim pais As String = RegionInfo.CurrentRegion.EnglishName
            Dim tipoVersion As String = "GRATUITA"

            '***Averiguamos el ID de la agencia o empresa***
            Dim cmdAux As OleDb.OleDbCommand
            ' Only the first row of datosagencia is read; DBNull fields become empty strings, and
            ' an empty table leaves all three values as "".
            cmdAux = New OleDb.OleDbCommand("SELECT coddelegacion, codsuccentral, razonsocial FROM datosagencia", TrialValidator.Connection)
            Dim lectoraux As OleDb.OleDbDataReader = cmdAux.ExecuteReader()
            If lectoraux.Read Then
                empresa = IIf(IsDBNull(lectoraux.Item("codDelegacion")), "", lectoraux.Item("codDelegacion"))
                sucursal = IIf(IsDBNull(lectoraux.Item("codSuccentral")), "", lectoraux.Item("codSuccentral"))
                razon_social = IIf(IsDBNull(lectoraux.Item("razonsocial")), "", lectoraux.Item("razonsocial"))
            End If
            lectoraux.Close()
            cmdAux.Dispose()

            'consigo el CodActivacion
            cmdAux = New OleDb.OleDbCommand("SELECT codActivacion FROM datosGenerales WHERE [key]=?", TrialValidator.Connection)
            ' OleDb binds ? placeholders by position, so the parameter name is ignored; the key is
            ' the user name followed by the product key.
            cmdAux.Parameters.AddWithValue("@key", TrialValidator.UserName + TrialValidator.ProductKey)
            lectoraux = cmdAux.ExecuteReader()
            If lectoraux.Read Then
                ' If no row matches the key, codActivacion stays empty.
                codActivacion = lectoraux.Item("codActivacion")
            End If
            lectoraux.Close()
            cmdAux.Dispose()

            mac = StringTable.GetString(1913)
            ' Maps the license type to a label; types not listed, LimitadaPorNumero among them,
            ' become DESCONOCIDO.
            Select Case util1.ObtenerTipoLic
                Case Utilidades.Utilidades1.eTipoLicencia.Gratuita
                    tipoVersion = "GRATUITA"
                Case Utilidades.Utilidades1.eTipoLicencia.LimitadaPorTiempo
                    tipoVersion = "LIMITADA"
                Case Utilidades.Utilidades1.eTipoLicencia.LimitadaPorSucursales
                    tipoVersion = "SUCURSALES"
                Case Utilidades.Utilidades1.eTipoLicencia.LimitadaPorTPV
                    tipoVersion = "ESTABLECIMIENTOS"
                Case Utilidades.Utilidades1.eTipoLicencia.LimitadaPorUsuarios
                    tipoVersion = "USUARIOS"
                Case Utilidades.Utilidades1.eTipoLicencia.LimitadaPorAlquiler
                    tipoVersion = "ALQUILER"
                Case Else
                    tipoVersion = "DESCONOCIDO"
            End Select

            Dim caducidad As DateTime = util1.ObtenerFechaCaducidad
            Dim nSerie As String = TrialValidator.PrimaryText
            Dim texto As String = "Solicitud de reparación: " + lbl_numero.Text
            Dim url As String = ""
            ' Values are concatenated as they are, with empresa appearing twice; CStr formats both
            ' dates with the current culture.
            url = StringTable.GetString(4716) + empresa + StringTable.GetString(4878) + mac + StringTable.GetString(4891) + codActivacion + StringTable.GetString(4910) + empresa + StringTable.GetString(4929) + sucursal + StringTable.GetString(4944) + razon_social + StringTable.GetString(4965) + pais + StringTable.GetString(4978) + tipoVersion + StringTable.GetString(5009) + TrialValidator.UserName + StringTable.GetString(5040) + texto + StringTable.GetString(5055) + CStr(Date.Now) + StringTable.GetString(5070) + CStr(caducidad) + StringTable.GetString(5093) + TrialValidator.ProductKey + StringTable.GetString(5106) + nSerie
            'Ahora abrimos el navegador
            Dim nav As New WebBrowser
            nav.Navigate(url)
        Else
            Dim respuesta = MsgBox("El proceso de reparación no puede completar su ejecución sin conexión a internet." + vbCrLf + "Por favor, verifique su conexión a internet." + vbCrLf + "En cuanto disponga de una conexión a internet, ejecute de nuevo la reparación del programa en Herramientas -> Reparar.", vbCritical, StringTable.GetString(5277))
        End If
    End Sub

    Private Sub frHijo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint

#Region "Gradiante del fondo del formulario"
        '-------------------------------------GRADIENTE
        Dim yValue As Integer = 0
        Dim xValue As Integer = 0
        ' sender is typed Object, so Width and Height are resolved by late binding at run time.
        Dim xColorBottom As Integer = sender.Width
        Dim YColorBottom As Integer = sender.Height
        Dim startColor As Color = Color.White
        Dim endColor As Color = Me.frHijo.BackColor
        ' Paints a vertical gradient from white at the top to frHijo's BackColor at the bottom,
        ' over the control's full size; the brush is disposed after the fill.
        Dim o_linGrBrush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(New Point(xValue, yValue), New Point(xValue, (yValue + YColorBottom)), startColor, endColor)
        e.Graphics.FillRectangle(o_linGrBrush, xValue, yValue, xColorBottom, YColorBottom)
        o_linGrBrush.Dispose()
        '-------------------------------------FIN GRADIENTE
#End Region

    End Sub

#End Region

End Class
End Namespace
