Imports System.IO
Imports System.Runtime.InteropServices
Imports BaseRestaurarCopiaSeguridad

''' <summary>The restore tool (002): its form restores the database from a .zip into the folder the tool starts from.</summary>
Public Class RestaurarCopiaSeguridadPruebas

    ' Mono's own call that sets the process's arguments: Application.StartupPath is the folder of the first one.
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(argc As Integer, argv As String()) As Integer
    End Function

    ' Puts the current base and a .zip copy in a new folder the tool starts from, runs the before step on the folder,
    ' then presses Aceptar with the .zip chosen; the check gets the form, the folder and the base's path.
    Private Shared Sub Restaurar(antes As Action(Of String), comprobar As Action(Of frm_Principal, String, String))
        Dim argumentos As String() = Environment.GetCommandLineArgs()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "restaurar_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        mono_runtime_set_main_args(1, {Path.Combine(carpeta, "BaseRestaurarCopiaSeguridad.exe")})
        Try
            ' The tool's database is <its folder>\<its product name>.accdb; with no AssemblyProduct its product name is its namespace.
            Dim base As String = Path.Combine(carpeta, "BaseRestaurarCopiaSeguridad.accdb")
            File.WriteAllText(base, "base actual")
            Dim zip As String = Path.Combine(carpeta, "copia.zip")
            Using copia As New Ionic.Zip.ZipFile()
                copia.AddEntry("BaseRestaurarCopiaSeguridad.accdb", "base de la copia")
                copia.Save(zip)
            End Using
            antes(carpeta)

            Dim form As New frm_Principal()
            form.Show()
            ' The file dialog gets the .zip, each message its OK.
            Using New CierreDialogos(Function(dialogo)
                                         Dim nombre As ComboBox = Descendientes(dialogo).OfType(Of ComboBox)().FirstOrDefault(
                                             Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                         If nombre IsNot Nothing Then nombre.Text = zip
                                         dialogo.AcceptButton.PerformClick()
                                         Return False
                                     End Function)
                Pulsar(form, "cmdAceptar")
            End Using
            comprobar(form, carpeta, base)
            form.Dispose()
        Finally
            mono_runtime_set_main_args(argumentos.Length, argumentos)
            Directory.Delete(carpeta, True)
        End Try
    End Sub

    <Fact>
    Public Sub AceptarRestauraElZipYGuardaLaBaseAnterior()
        Restaurar(Sub(carpeta)
                  End Sub,
                  Sub(form, carpeta, base)
                      Assert.True(form.IsDisposed) ' the success path closes the form
                      Assert.Equal("base de la copia", File.ReadAllText(base))
                      Assert.Equal("base actual", File.ReadAllText(Path.Combine(carpeta, "BaseRestaurarCopiaSeguridad_anterior.accdb")))
                  End Sub)
    End Sub

    <Fact>
    Public Sub SinCopiaDeLaBaseAnteriorNoSeBorraLaBase()
        ' Another program holds the current base locked, so the copy of it fails.
        Dim bloqueo As FileStream = Nothing
        Restaurar(Sub(carpeta) bloqueo = New FileStream(Path.Combine(carpeta, "BaseRestaurarCopiaSeguridad.accdb"), FileMode.Open, FileAccess.ReadWrite, FileShare.None),
                  Sub(form, carpeta, base)
                      bloqueo.Dispose()
                      Assert.False(form.IsDisposed)
                      Assert.Equal("base actual", File.ReadAllText(base))
                  End Sub)
    End Sub
End Class
