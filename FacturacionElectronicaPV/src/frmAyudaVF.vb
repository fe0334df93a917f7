''' <summary>
''' Help window that shows documentation links and opens the matching PDF manual when a label is
''' clicked. The constructor stores the shared database connection in Principal, derives the program
''' type from it, and then builds and colours the form. Help PDFs that differ between product
''' families are picked by substring matches on tipo_programa, and the first match wins.
''' ObtenerDisco_Procesador separately reads two values through its own OleDb connection.
''' </summary>
Public Class frmAyudaVF

    Private ANCHO_FRM As Double
    Private ALTO_FRM As Double

    Protected col As ColorearNet
    Public Sub New(ByVal bd As ConexionNet)
        ' Principal.con must be set first: obtenerNombreBD reads it, and lanzarPrincipal passes it
        ' to ColorearNet.
        Principal.con = bd._conexion
        Principal.tipo_programa = obtenerNombreBD()

        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' The colour scheme is keyed on a string built from the assembly name and this form's
        ' runtime type name.
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        col.ColorearFormulario(Me)
        ' Scales the form from its designed size to the primary screen's working area, which
        ' excludes the taskbar.
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    ''' <summary>
    ''' Takes a name from the connection's data source file name, but uses the connection's Database
    ''' property instead when the connection string matches, and returns it in upper case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(System.IO.Path.GetFileName(Principal.con.DataSource), "")(0)
        If LCase(Principal.con.ConnectionString).Contains("") Or LCase(Principal.con.ConnectionString).Contains("") Then nombre = Principal.con.Database
        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Results come back through the ByRef parameters.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are reset before the query, so when no row is read or the query fails,
        ' neither keeps the caller's earlier value.
        disco = ""
        procesador = ""
        Dim cadena As String = "" & Application.StartupPath & ""
        Try
            Dim conexion As New System.Data.OleDb.OleDbConnection(cadena)
            conexion.Open()
            Dim bd As New ConexionNet(conexion)
            Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader("")
            ' Only the first row of the result is used.
            If lector.Read() Then
                disco = CStr(lector(""))
                procesador = CStr(lector(""))
            End If
            conexion.Close()
        Catch ex As Exception
            Process.Start(Application.StartupPath & "")
        End Try
    End Sub

    Private Sub frmAyudaVF_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs after the constructor, so col is already created by lanzarPrincipal here.
        Me.BackColor = col.ObtenerColor_Barras
        ' Set after the colouring, so Label8 stays dark red whatever colours ColorearFormulario
        ' applied.
        Label8.ForeColor = Color.FromArgb(192, 0, 0)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub
    ''' <summary>
    ''' Each handler serves two labels, so both labels in a pair open the same document.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click, Label15.Click
        ' Relative paths are resolved against the process working directory, not necessarily the
        ' executable's folder.
        Dim archivo As String = "DocumentosAnexos\FacturasEmitidas.pdf"
        Process.Start(archivo)
    End Sub
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click, Label14.Click
        Dim archivo As String = "DocumentosAnexos\Manual_Autofacturación.pdf"
        Process.Start(archivo)
    End Sub
    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click, Label10.Click
        Dim archivo As String = "DocumentosAnexos\InterfazSistema.pdf"
        Process.Start(archivo)
    End Sub
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click, Label12.Click
        Dim archivo As String = "DocumentosAnexos\ExportacionVuelta.pdf"
        Process.Start(archivo)
    End Sub
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click, Label13.Click
        Dim archivo As String = "DocumentosAnexos\RecepcionVuelta.pdf"
        Process.Start(archivo)
    End Sub
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click, Label11.Click
        Dim archivo As String = "DocumentosAnexos\VuelTaFactura.pdf"
        Process.Start(archivo)
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label7.Click, Label9.Click
        ' Branch order matters: a type containing both "HOP" and "MONA_" opens the TpvVf copy. For
        ' example, "MONA_X" opens the Mona_ copy, and "ABC" matches nothing and falls through to
        ' SOL.
        If tipo_programa.ToUpper.Contains("TPVVF") Or tipo_programa.ToUpper.Contains("HOP") Or tipo_programa.ToUpper.Contains("DHOS") Then
            Dim archivo As String = "DocumentosAnexos\TpvVf\CodigosAdmitidosPreguntasFre.pdf"
            Process.Start(archivo)
        ElseIf tipo_programa.ToUpper.Contains("MONA_") Then
            Dim archivo As String = "DocumentosAnexos\Mona_\CodigosAdmitidosPreguntasFre.pdf"
            Process.Start(archivo)
        Else
            Dim archivo As String = "DocumentosAnexos\SOL\CodigosAdmitidosPreguntasFre.pdf"
            Process.Start(archivo)
        End If
    End Sub

    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.Click
        ' Uses the same three-way folder choice as Label9_Click. Only the file name differs.
        If tipo_programa.ToUpper.Contains("TPVVF") Or tipo_programa.ToUpper.Contains("HOP") Or tipo_programa.ToUpper.Contains("DHOS") Then
            Dim archivo As String = "DocumentosAnexos\TpvVf\Guia_Instalacion.pdf"
            Process.Start(archivo)
        ElseIf tipo_programa.ToUpper.Contains("MONA_") Then
            Dim archivo As String = "DocumentosAnexos\Mona_\Guia_Instalacion.pdf"
            Process.Start(archivo)
        Else
            Dim archivo As String = "DocumentosAnexos\SOL\Guia_Instalacion.pdf"
            Process.Start(archivo)
        End If
    End Sub

    Private Sub Label20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label20.Click
        ' Label20 and Label21 open the same user manual for every program type.
        If tipo_programa.ToUpper.Contains("TPVVF") Or tipo_programa.ToUpper.Contains("HOP") Or tipo_programa.ToUpper.Contains("DHOS") Then
            Dim archivo As String = "DocumentosAnexos\TpvVf\Manual_Usuario.pdf"
            Process.Start(archivo)
        ElseIf tipo_programa.ToUpper.Contains("MONA_") Then
            Dim archivo As String = "DocumentosAnexos\Mona_\Manual_Usuario.pdf"
            Process.Start(archivo)
        Else
            Dim archivo As String = "DocumentosAnexos\SOL\Manual_Usuario.pdf"
            Process.Start(archivo)
        End If
    End Sub

    Private Sub Label21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label21.Click
        If tipo_programa.ToUpper.Contains("TPVVF") Or tipo_programa.ToUpper.Contains("HOP") Or tipo_programa.ToUpper.Contains("DHOS") Then
            Dim archivo As String = "DocumentosAnexos\TpvVf\Manual_Usuario.pdf"
            Process.Start(archivo)
        ElseIf tipo_programa.ToUpper.Contains("MONA_") Then
            Dim archivo As String = "DocumentosAnexos\Mona_\Manual_Usuario.pdf"
            Process.Start(archivo)
        Else
            Dim archivo As String = "DocumentosAnexos\SOL\Manual_Usuario.pdf"
            Process.Start(archivo)
        End If
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        ' Also uses the TpvVf, Mona_ or SOL folder choice, here for the frequently-asked-questions
        ' document.
        If tipo_programa.ToUpper.Contains("TPVVF") Or tipo_programa.ToUpper.Contains("HOP") Or tipo_programa.ToUpper.Contains("DHOS") Then
            Dim archivo As String = "DocumentosAnexos\TpvVf\Preguntas_Frecuentes.pdf"
            Process.Start(archivo)
        ElseIf tipo_programa.ToUpper.Contains("MONA_") Then
            Dim archivo As String = "DocumentosAnexos\Mona_\Preguntas_Frecuentes.pdf"
            Process.Start(archivo)
        Else
            Dim archivo As String = "DocumentosAnexos\SOL\Preguntas_Frecuentes.pdf"
            Process.Start(archivo)
        End If
    End Sub

End Class
