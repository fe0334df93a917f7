Imports FacturacionElectronicaPV

''' <summary>The sale-flow notice that completes a customer and checks his NIF, NIE or CIF (019 and 045 open it).</summary>
Public Class ClienteIncompletoPruebas

    Private Shared Function Abrir(bd As BaseDatosPrueba, documento As String) As frmAvisoClienteIncompleto
        ' Customer 5 gets the given document in its DNI column, and the notice checks it as soon
        ' as it is shown.
        bd.Ejecutar("INSERT INTO Clientes (Codigo, NIF, Apellidos, DNI, cp, direccion) VALUES (5, 'Ana', 'Pérez', '" & documento & "', '48001', 'Calle Mayor 1')")
        Dim aviso As New frmAvisoClienteIncompleto(bd.Conexion, "", "", "Español", New Point(0, 0), New Size(600, 400), 5)
        aviso.Show()
        Return aviso
    End Function

    <Fact>
    Public Sub UnNifConLaLetraDeSuNumeroEsValidoComoLosNieYCifConSuControl()
        Using bd As New BaseDatosPrueba()
            Dim aviso = Abrir(bd, "12345678Z")
            ' A valid NIF leaves the error picture hidden.
            Assert.False(Ctl(Of PictureBox)(aviso, "picErrorDni").Visible)
            ' An NIE and a CIF with correct control characters pass; changing the last character,
            ' or adding dots and a hyphen, makes the check fail.
            Assert.True(aviso.validarDni("X1234567L"))
            Assert.True(aviso.validarDni("B12345674"))
            Assert.False(aviso.validarDni("B12345675"))
            Assert.False(aviso.validarDni("X1234567A"))
            Assert.False(aviso.validarDni("12.345.678-Z"))
            aviso.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnNifMalFormadoSeSenalaYNoSeAcepta()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            Dim aviso = Abrir(bd, "12345678A")
            ' An NIF whose letter does not match its number shows the error picture on load.
            Assert.True(Ctl(Of PictureBox)(aviso, "picErrorDni").Visible)
            ' Accepting it raises a message about the bad format and leaves the notice open.
            Ctl(Of Button)(aviso, "cmdAplicaTRegalo").PerformClick()
            Assert.Contains(dialogos.Vistos, Function(v) v.Contains("no está bien formado"))
            Assert.False(aviso.IsDisposed)
            aviso.Close()
        End Using
    End Sub

End Class
