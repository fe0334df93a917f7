' Runs the trial licensing window. Both constructors fill the shared TrialValidator state
' (connection, user name, product key, and a serial number that joins user name and product key),
' then lanzarPrincipal builds and scales the form. The buttons open the request, recovery or
' registration dialogs. Recovery and registration return their dialog result as this form's own
' result and close it, while the request dialog leaves this form open.
Imports System
Imports System.Drawing.Drawing2D
Imports Licensing

Namespace Panel1
Public Class frm_Principal
    Private oPrincipal As frm_Principal
    Private hilo As Threading.Thread
    Private _procedimientoAzure As String

    ''' <summary>
    ''' SerialNumber must be set after UserName and ProductKey because it joins their current
    ''' values.
    ''' </summary>
    Public Sub New(conexion As System.Data.OleDb.OleDbConnection, disco As String, proc As String, _procAzure As String)
        TrialValidator.Connection = conexion
        TrialValidator.UserName = disco
        TrialValidator.ProductKey = proc
        _procedimientoAzure = _procAzure
        TrialValidator.SerialNumber = TrialValidator.UserName + TrialValidator.ProductKey
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Takes the identity from Configuracion and opens the connection through TrialValidator before
    ''' the form is built.
    ''' </summary>
    Public Sub New()
        Inicializar()
        lanzarPrincipal()
    End Sub

#Region " Funciones /Subrutinas Propias "
    Private Sub Inicializar()
        TrialValidator.UserName = Configuracion.CPrivate.sDisco
        TrialValidator.ProductKey = Configuracion.CPrivate.sProc
        TrialValidator.OpenConnection(TrialValidator.Connection)
        TrialValidator.SerialNumber = TrialValidator.UserName + TrialValidator.ProductKey
    End Sub


    ''' <summary>
    ''' InitializeComponent must run first so that the controls exist when the form is scaled to the
    ''' primary screen's working area.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        'esto es del redimensionado
        Dim rz As New Redimensionar.Redimensionar
        rz.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'fin del redimensionado

        If (TrialValidator.Connection.ConnectionString.Contains("Scouting_Capacitación.mdb")) Then
            TrialValidator.PrimaryText = "Scouting_Capacitación.mdb"
        End If

    End Sub

    ''' <summary>
    ''' Keeps the data source's file name up to any backslash and upper-cases it, so a data source
    ''' ending in "datos.mdb" gives "DATOS.MDB".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim Nombre As String = ""
        Nombre = Split(System.IO.Path.GetFileName(TrialValidator.Connection.DataSource), "\")(0)
        Return UCase(Nombre)
    End Function

#End Region
    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub cmdSolicitar_Click(sender As System.Object, e As System.EventArgs) Handles cmdSolicitar.Click
        ' Cargamos el formulario Solicitar 
        Dim f As New frmSolicitar("")
        Dim dr As DialogResult

        dr = f.ShowDialog()

    End Sub

    Private Sub cmdRecuperar_Click(sender As System.Object, e As System.EventArgs) Handles cmdRecuperar.Click
        ' Cargamos el formulario de recuperar
        Dim f As New frmRecuperar
        Dim dr As DialogResult

        dr = f.ShowDialog()
        Me.DialogResult = dr
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the same connection, identity and stored Azure procedure name on to the registration
    ''' form.
    ''' </summary>
    Private Sub cmdRegistrar_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegistrar.Click
        Dim f As New frm_Registro(TrialValidator.Connection, TrialValidator.UserName, TrialValidator.ProductKey, _procedimientoAzure)
        Dim dr As DialogResult

        dr = f.ShowDialog()
        Me.DialogResult = dr
        Me.Close()
    End Sub

    ''' <summary>
    ''' Paints a vertical gradient from white to Panel3's colour, starting 40 pixels down, and
    ''' disposes the brush on every paint.
    ''' </summary>
    Private Sub frHijo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint
        Dim y As Integer = 40
        Dim x As Integer = 0
        Dim ancho As Integer = sender.Width
        Dim altura As Integer = sender.Height
        'Creamos los dos colores de pintado
        Dim color1 As Color = Color.White
        Dim color2 As Color = Panel3.BackColor
        Dim oee As New LinearGradientBrush(New Point(x, y), New Point(x, y + altura), color1, color2)
        e.Graphics.FillRectangle(oee, x, y, ancho, altura)
        oee.Dispose()
        y += altura + 8 'Aumentamos la posición en Y
    End Sub

End Class
End Namespace
