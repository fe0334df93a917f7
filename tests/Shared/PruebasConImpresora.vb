Imports System.IO
Imports System.Text

''' <summary>
''' Base of the test classes whose tickets go to a printer: each test gets a folder of its own where the
''' printer stand-in leaves what reaches each device (IMPRESORAS_TICKETS); the windows left open are closed.
''' </summary>
Public MustInherit Class PruebasConImpresora
    Implements IDisposable

    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "impresoras_" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Environment.SetEnvironmentVariable("IMPRESORAS_TICKETS", carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("IMPRESORAS_TICKETS", Nothing)
        CerrarVentanas()
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>What reached the device (a printer or a port).</summary>
    Protected Function Impreso(dispositivo As String) As String
        Dim archivo As String = Path.Combine(carpeta, dispositivo & ".prn")
        Return If(File.Exists(archivo), Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(archivo)), "")
    End Function
End Class
