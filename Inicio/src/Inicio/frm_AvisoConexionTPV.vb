Imports System.Data.OleDb
Imports Licensing
Namespace Inicio
Public Class frm_AvisoConexionTPV

    Dim conexionTPV As String
    Dim conexion As OleDbConnection

#Region "Inicio"
    Sub New(ByVal cadenaConexion As String)

        ' Crear la llamada a InitializeComponent
        InitializeComponent()

        ' agregue el código de inicialización en cualquier parte después de la llamada a InitializeComponent().
        Dim rutaBD As String = Replace(cadenaConexion, "Data Source=", "", 1, , CompareMethod.Binary)
        ' Only the exact ";Persist Security Info=False;" is removed, and "Data Source=" must match
        ' case; any other keys stay in the path shown.
        rutaBD = rutaBD.Replace(";Persist Security Info=False;", "")
        lblRuta.Text = rutaBD

    End Sub
#End Region

#Region "Cerrar Formulario"
    'Función para cerrarlo.
    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Salir.Click
        'Enviamos un valor que será manejado por un el módulo checkStock().
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region

#Region "Crear Conexión"

    ''' <summary>
    ''' If SelectDatabaseFile returns False, no result is set and the window stays open for another
    ''' try.
    ''' </summary>
    Private Sub cmdCrearConexion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCrearConexion.Click
        'Creando Conexion
        Dim con As New OleDbConnection(StartupModule.ConnectionString)
        'Llamamos a la funcion SelectDatabaseFile y pasamos por parámetro la conexión.
        If StartupModule.SelectDatabaseFile(con) Then
            'Enviamos una valor para que continue por el módulo checkStock().
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

#End Region

    Private Sub frm_AvisoConexionTPV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each case-sensitive "acceso" in the label becomes the startup directory.
        lblAccesDB.Text = lblAccesDB.Text.Replace("acceso", AppInfo.StartupDirectory)
    End Sub
End Class
End Namespace
