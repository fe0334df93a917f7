Imports System.Data.OleDb
Imports System.IO

Namespace Inicio
''' <summary>
''' Copia de seguridad de la base de datos al cerrar el programa: un .zip con el archivo de la base de
''' datos en su raíz (el que restaura la herramienta de restaurar copias), en la carpeta
''' CopiasSeguridad del programa.
''' </summary>
Public Class CopiaSeguridad
    Private conexion As OleDbConnection
    Private programa As String

    Public Sub New(ByVal _conexion As OleDbConnection, ByVal _programa As String)
        conexion = _conexion
        programa = _programa
    End Sub

    ''' <summary>Hace la copia y devuelve la ruta del .zip creado.</summary>
    Public Function HacerCopiaSeguridad() As String
        Dim carpeta As String = Path.Combine(Licensing.AppInfo.StartupDirectory, "CopiasSeguridad")
        Directory.CreateDirectory(carpeta)
        Dim baseDatos As String = conexion.DataSource.Replace("\"c, Path.DirectorySeparatorChar)
        Dim nombre As String = If(programa = "", Path.GetFileNameWithoutExtension(baseDatos), programa)
        Dim destino As String = Path.Combine(carpeta, nombre & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & ".zip")
        Using zip As New Ionic.Zip.ZipFile(destino)
            zip.AddFile(baseDatos, "")
            zip.Save()
        End Using
        Return destino
    End Function
End Class

''' <summary>Principio de las sentencias de alta que arman las pantallas de inicio.</summary>
Friend Module vb_Inicio
    Friend Const Sql As String = "INSERT INTO "
End Module
End Namespace
