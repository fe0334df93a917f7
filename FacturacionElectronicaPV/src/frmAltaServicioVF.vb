''' <summary>
''' Shows the price and expiry date of a service on a form and lets the user open a request dialog
''' or close the form. The constructor wraps the given connection into the shared Principal.bd and
''' Principal.con, and lanzarPrincipal then builds, colours and resizes the form. On load, the price
''' comes from FuncionesComunes and the expiry date from ObtenerFVeriFactu, keyed by
''' Principal.disco_num and Principal.procesador.
''' </summary>
Public Class frmAltaServicioVF
    Dim pvpVentaFac As Double = 0
    Dim pvpAltaVF As Double

    Dim precioServicio As Double
    Protected col As ColorearNet
    Public Sub New(ByVal _con As OleDb.OleDbConnection)

        ' Principal.bd and Principal.con are shared, so building this form replaces them for other
        ' code. They must be set before lanzarPrincipal, because the colouring call reads
        ' Principal.con.
        Principal.bd = New ConexionNet(_con)
        Principal.con = Principal.bd._conexion

        lanzarPrincipal()


    End Sub
    Public Sub lanzarPrincipal()

        InitializeComponent()
        ' The last argument labels the caller with the assembly name plus the form's type name.
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + ": " + Me.GetType().ToString())
        Call col.ColorearFormulario(Me)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)

    End Sub

    ''' <summary>
    ''' Reads the first row of table Soporte from vars.mdb in the startup folder. Both values stay
    ''' empty strings when there is no row, and any exception launches GHOST.exe from that folder
    ''' instead.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + System.Windows.Forms.Application.StartupPath() + "/vars.mdb"
        Try

            Dim conex As New OleDb.OleDbConnection(strConnection)
            conex.Open()
            Dim bb As New ConexionNet(conex)
            Dim dr As DataTableReader = bb.ConsultaBD_DataTableReader("SELECT * FROM Soporte")
            If dr.Read() Then
                disco = CStr(dr("disco"))
                procesador = CStr(dr("procesador"))

            End If
            conex.Close()
        Catch ex As Exception
            Process.Start(System.Windows.Forms.Application.StartupPath() + "/GHOST.exe")
        End Try

    End Sub

    Private Sub btnActivación_Click(sender As Object, e As EventArgs) Handles btnActivación.Click
        Dim frm As New frmSolicitar(Principal.con)
        frm.ShowDialog()

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAltaServicioVF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        pvpVentaFac = FuncionesComunes.ObtenerPrecioVeriFactu(Principal.bd)

        ' A price of 50 or less is shown as 59; for example, 45 displays 59 and 75 displays 75.
        If pvpVentaFac > 50 Then
            Label3.Text = Label3.Text.Replace("{PRECIO}", pvpVentaFac)
        Else
            Label3.Text = Label3.Text.Replace("{PRECIO}", 59)
        End If

        ' DateTime.MinValue comes back when there is no matching row or the field is empty, and it
        ' shows as "NO DISPONIBLE".
        Dim fCaducidad As DateTime = ObtenerFVeriFactu(Principal.bd, Principal.disco_num, Principal.procesador)
        If IsNothing(fCaducidad) Or fCaducidad = DateTime.MinValue Then
            lblFCaducidad.Text = "NO DISPONIBLE"

        Else
            lblFCaducidad.Text = fCaducidad.ToString("d/MM/yyyy")
        End If
        lblFCaducidad.Visible = True

    End Sub
    Function ObtenerFVeriFactu(ByVal bd As ConexionNet, ByVal disco As String, ByVal proc As String) As DateTime
        Dim fver As DateTime = DateTime.MinValue
        ' The key is the disk and processor strings joined, with single quotes doubled so the SQL
        ' literal stays intact.
        Dim sql As String = "select Feriados from Validar_Empresa where Disco= '" & (disco & proc).Replace("'", "''") & "';"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            Dim fecha1 As String = IIf(IsDBNull(dr("Feriados")), "", dr("Feriados"))
            If fecha1.Length > 0 Then
                Dim fecha2 As String()
                Dim fech35 As String
                fecha2 = fecha1.Split("P")
                fech35 = fecha2(0)
                ' The text before the first "P" is read as a hexadecimal Int64 tick count, so "A"
                ' gives 10 ticks after DateTime's zero point.
                Dim fech55 As DateTime = New DateTime(Convert.ToInt64(fech35, 16))
                Dim Nu As Integer = fecha1.Split("P")(1)
                fver = fech55
            End If
        End If
        dr.Close()
        Return fver
    End Function

End Class
