' Shows a license recovery form. On load it creates the helper from NumberGenerator's connection
' and codes, and it chooses between the notice panel and the main panel by license type. When the
' user accepts the prompt, it fills a two-character number, then calls msConexion to read company
' and notice data and open a URL in a hidden browser. After that it calls the helper's repair
' methods and swaps the visible panels. The util field is only assigned in the Load handler, so
' the click handler relies on Load having run first.
Imports ConexionBD.Datos
Imports Redimensionar.Redimensionar
Imports System.Web
Imports Embedded

Partial Public Class frmRecuperar
    ''' <summary>
    ''' Nothing until frmRecuperar_Load runs, and every handler that calls it depends on that.
    ''' </summary>
    Dim util As Utilidades.Utilidades1
    Public Sub New()

        ' InitializeComponent must run inside lanzarPrincipal before the resize, because the
        ' rescale reads the designed Width and Height.
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()

        InitializeComponent()
        Dim rd As New Redimensionar.Redimensionar

        ' Rescales the form from its designed size to the primary screen's working area, which
        ' excludes the taskbar.
        rd.CambiarTamaño(Me, Me.Width, Me.Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        Dim ms As Object

        ' With vbYesNo the result is vbYes or vbNo, and only vbYes starts the process.
        ms = MsgBox("Este proceso podría tardar varios minutos y existen dos opciones:." & Chr(10) & "1)- Obtener un código que tienes que enviarnos a : soporte@licencias.example junto con el nombre y número de serie, para obtener " & Chr(10) & "el repartido para la restauración de la seguridad de tu licencia." & Chr(10) & "2)- Acceder al navegador para realizar reiniciar.licencias.example y obtener el repartido.", vbYesNo + vbQuestion, "AVISO")
        If ms = vbYes Then
            ' Keeps the first two characters of day plus code. With day 7 and ProcessCode "AB",
            ' "7AB" becomes "7A", and with day 15 it becomes "15". This must be set before
            ' msConexion, which reads the label.
            lbl_numero.Text = Mid(CStr(Date.Now.Day) & NumberGenerator.ProcessCode, 1, 2)
            lbl_numero.BackColor = Color.White

            ' El navegador es una restricción imprescindible
            msConexion()
            util.RepararDatosTerminal("motivo")
            util.RepararDatosTerminal("pegado")
            util.RegOkWin()
            Dim bCreado As Boolean
            bCreado = util.crearArchivo(Application.StartupPath & "\Libalu.mdb")
            bCreado = util.crearArchivo(Application.StartupPath & "\ConexionBD.dll")
            ' Hides the accept button so the process is not started again, then shows fr_number
            ' where Panel1 sits.
            cmdAceptar.Visible = False
            fr_number.Visible = True
            fr_number.Location = Panel1.Location
            util.GuardarMotivo("Selecciona-Reparar licencia")
        End If
    End Sub

    Private Sub frmRecuperar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        util = New Utilidades.Utilidades1(NumberGenerator.Connection, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.ActiveMode, Application.StartupPath)
        ' Cambio el número que se muestra en pantalla
        Label8.Text = Replace(Label8.Text, "1218", "111")
        Label3.Text = Replace(Label3.Text, "1218", "111")
        Label5.Text = Replace(Label5.Text, "1218", "111")

        frAvisoGratuitos.Visible = False
        ' Centres the notice horizontally and puts its middle at a quarter of frHijo's height. For
        ' example, a height of 400 and a notice of 100 give Top = 100 - 50 = 50.
        frAvisoGratuitos.Top = CInt(Me.frHijo.Height / 4 - Me.frAvisoGratuitos.Height / 2)
        frAvisoGratuitos.Left = CInt(Me.frHijo.Width / 2 - Me.frAvisoGratuitos.Width / 2)

        ' Type 0 always shows the notice. Type 4 shows it only while numeroActual("motivo") is
        ' below 4, and every other type keeps fr_Principal visible.
        If util.ObtenerTipoLic() = 0 Then
            frAvisoGratuitos.Visible = True
            fr_Principal.Visible = False
        ElseIf util.ObtenerTipoLic() = 4 And util.numeroActual("motivo") < 4 Then
            frAvisoGratuitos.Visible = True
            fr_Principal.Visible = False
        End If
    End Sub

    Private Sub msConexion()

        ' Without connectivity nothing is read from the database or sent, and only a message box
        ' appears.
        If NumberGenerator.IsInternetAvailable() Then

            ' Si existe Internet cumplimentamos los estadísticos en el servidor.

            Dim exEmpresa As String = ""
            Dim exTelefono As String = ""
            Dim exLocal As String = ""
            Dim nmCaducidad As String = ""
            Dim motivo As String = ""

            ' Taken from the operating system's regional settings, not from any location lookup.
            Dim paises As String = System.Globalization.RegionInfo.CurrentRegion.EnglishName

            Dim tipoLic = "No valido"
            Dim feCaducidadLic As Date
            Dim comando As OleDb.OleDbCommand
            comando = New OleDb.OleDbCommand("Select empresa, fijo, local from datosEmpresa", NumberGenerator.Connection)
            Dim leer As OleDb.OleDbDataReader
            leer = comando.ExecuteReader
            ' Only the first row is read, and null columns become empty strings.
            If leer.Read() Then
                exEmpresa = IIf(IsDBNull(leer!empresa), "", leer!empresa)
                exTelefono = IIf(IsDBNull(leer!fijo), "", leer!fijo)
                exLocal = IIf(IsDBNull(leer!local), "", leer!local)
            End If
            leer.Close()
            comando.Dispose()

            comando = New OleDb.OleDbCommand("Select motivo from Aviso_Actual where estado = false" & NumberGenerator.ProcessCode & NumberGenerator.UnitCode & "", NumberGenerator.Connection)
            leer = comando.ExecuteReader
            ' If no row matches, motivo stays empty.
            If leer.Read Then
                motivo = leer!motivo
            End If
            leer.Close()
            comando.Dispose()

            nmCaducidad = ""
            ' Every case except 0 assigns an empty string.
            Select Case util.ObtenerTipoLic()
                Case 0
                    tipoLic = "No valido"
                Case 1
                    tipoLic = ""
                Case 2
                    tipoLic = ""
                Case 3
                    tipoLic = ""
                Case 4
                    tipoLic = ""
                Case 8
                    tipoLic = ""
                Case Else
                    tipoLic = ""
            End Select
            feCaducidadLic = util.ObtenerFechaCaducidad()
            Dim ruta As String = NumberGenerator.ActiveMode
            ' Uses the two-character number written to the label in cmdAceptar_Click.
            Dim nSerie As String = "SERIE: " & lbl_numero.Text
            Dim url As String = ""
            url = "" & exEmpresa & "" & nmCaducidad & "" & motivo & "" & exEmpresa & _
                "" & exTelefono & "" & exLocal & "" & paises & "" & tipoLic & _
                "" & NumberGenerator.ProcessCode & "" & nSerie & "" & Date.Now & _
                "" & feCaducidadLic & "" & NumberGenerator.UnitCode & "" & ruta
            ' The WebBrowser is never added to a form, so the navigation happens without any
            ' visible page.
            Dim navegador As New WebBrowser
            navegador.Navigate(url)

        Else
            ' aviso sin internet

            Dim respuesta As MsgBoxResult = MsgBox("", vbExclamation, "")

        End If
    End Sub

    Private Sub frHijo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint
        Dim y As Integer = 0
        Dim x As Integer = 0
        ' sender is an Object, so Width and Height are resolved late, at run time.
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height
        Dim colorArriba As Color = Color.White
        Dim colorAbajo As Color = frHijo.BackColor
        ' Draws a vertical gradient from white at the top to frHijo's back colour at the bottom.
        ' The brush is disposed right after the fill to release its GDI+ resources.
        Dim degradado As New Drawing2D.LinearGradientBrush(New Point(x, y), New Point(x, y + alto), colorArriba, colorAbajo)
        e.Graphics.FillRectangle(degradado, x, y, ancho, alto)
        degradado.Dispose()
        y += alto + 1
    End Sub

End Class
