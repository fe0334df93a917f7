Imports System.Data.OleDb
Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' A fresh database for one test: a file built from the program's schema (Inicio/src/BaseDatos.sql),
''' opened through the OleDb stand-in as the program opens its Access file.
''' </summary>
Public NotInheritable Class BaseDatosPrueba
    Implements IDisposable

    Public ReadOnly Property Ruta As String

    Shared Sub New()
        ' Mono's WCF client posts its reply to the synchronization context it is called on; under a test the
        ' window thread is the one waiting for the reply, so the call would hang until its timeout.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
    End Sub
    Public ReadOnly Property Conexion As OleDbConnection

    Public Sub New()
        Ruta = Path.Combine(Path.GetTempPath(), "prueba_" & Guid.NewGuid().ToString("N") & ".accdb")
        SqliteConnection.CreateFile(Ruta)
        Using sqlite As New SqliteConnection("Data Source=" & Ruta)
            sqlite.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(RutaEsquema()), sqlite)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Conexion = New OleDbConnection(CadenaConexion)
        Conexion.Open()
    End Sub

    Public ReadOnly Property CadenaConexion As String
        Get
            Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Ruta & ";Persist Security Info=False"
        End Get
    End Property

    ''' <summary>Runs SQL on the test database (set-up and checks).</summary>
    Public Function Ejecutar(sql As String) As Integer
        Using cmd As New OleDbCommand(sql, Conexion)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function Valor(sql As String) As Object
        Using cmd As New OleDbCommand(sql, Conexion)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Shared Function RutaEsquema() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While dir IsNot Nothing AndAlso Not File.Exists(Path.Combine(dir, "Inicio", "src", "BaseDatos.sql"))
            dir = Path.GetDirectoryName(dir)
        End While
        Return Path.Combine(dir, "Inicio", "src", "BaseDatos.sql")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Conexion.Close()
        Try
            File.Delete(Ruta)
        Catch
        End Try
    End Sub
End Class
