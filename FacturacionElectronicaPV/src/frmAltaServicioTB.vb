' Form that shows a service offer with its price and an expiry date, and lets the user open a
' request dialog. It keeps the connection and database wrapper in the shared Principal fields,
' which the colouring, the price lookup and the request dialog all read. The constructor must fill
' those fields before lanzarPrincipal runs. On load, a price read from the database replaces a
' placeholder in a label's text.
Imports System.Data
Imports System.Data.OleDb
Imports ComprobacionQR
Imports System.Drawing
Public Class frmAltaServicioTB
    Dim precio_TB As Double = 44

    ''' <summary>
    ''' Principal.con is set before lanzarPrincipal because the colouring object is built from it.
    ''' </summary>
    Sub New(_con As OleDbConnection) 'Al venir del VeriFactu (alias)
        Principal.bd = New ConexionNet(_con)
        Principal.con = Principal.bd._conexion
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        InitializeComponent()

        'Control colores
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".exe()" & Me.GetType.ToString)

        col.ColorearFormulario(Me)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    ''' <summary>
    ''' Both outputs stay empty when the table has no row or anything fails. On failure it starts
    ''' script.exe from the startup folder.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        '*Creamos una nueva conexion a local ya que desde el alias padre nos "puede" pasar conexion de Servidor'
        Dim conecS As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\FacturaInicial.mdb"

        Try
            Dim conE As New OleDbConnection(conecS)
            conE.Open()
            Dim bd As New ConexionNet(conE)
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from tabemisor")
            ' Only the first row of tabemisor is used.
            If rs.Read() Then
                disco = rs("CD")
                procesador = rs("Procesador")
            End If

            conE.Close()
        Catch ex As Exception
            System.Diagnostics.Process.Start(Application.StartupPath & "\script.exe")
        End Try
    End Sub

    Dim precio_FE As Double
    Protected col As ColorearNet 'para dar color al formulario
    Dim precio_VF As Double
    ''' <summary>
    ''' Opens modally and passes the shared connection.
    ''' </summary>
    Private Sub btnActivación_Click(sender As Object, e As EventArgs) Handles btnActivación.Click
        Dim frm As frmSolicitar = New frmSolicitar(Principal.con)
        frm.ShowDialog()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAltaServicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        precio_TB = FuncionesComunes.ObtenerPrecioVeriFactu(Principal.bd)
        ' The placeholder "49.84" becomes the stored price only above 50. A price of 44 shows 59,
        ' and 55 shows 55.
        If precio_TB > 50 Then
            Me.Label3.Text = Me.Label3.Text.Replace("49.84", CStr(precio_TB))
        Else
            Me.Label3.Text = Me.Label3.Text.Replace("49.84", CStr(59))
        End If

        Dim Fcaducidad As Date = FuncionesComunes.ObtenerFTbai(Principal.bd, Principal.disco_num, Principal.procesador)
        Me.lblFCaducidad.Text = Fcaducidad.ToString("dd-MM-yyyy")
    End Sub
End Class
