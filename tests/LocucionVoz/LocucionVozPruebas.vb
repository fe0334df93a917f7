Imports System.Reflection
Imports System.Speech.Synthesis

Public Class LocucionVozPruebas

    ' frmConsultas opens its own connection from the project's setting CadenaConexion.
    Private Shared Sub ApuntarAyudasA(bd As BaseDatosPrueba)
        ' The settings class is Friend in the LocucionVoz assembly, so it is reached through
        ' reflection, and the connection string is written through its Item indexer on the shared
        ' Default instance.
        Dim tipo As Type = GetType(LocucionVoz.LocucionVoz).Assembly.GetType("LocucionVoz.My.MySettings")
        Dim ajustes As Object = tipo.GetProperty("Default", BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
        ' Default is shared, so this connection string stays in place for every later test in the
        ' same process.
        tipo.GetProperty("Item", {GetType(String)}).SetValue(ajustes, bd.CadenaConexion, {"CadenaConexion"})
    End Sub

    <Fact>
    Public Sub ElBotonDeTextoLeeSuTextoEnVozAlta()
        Using f As New Form(), texto As New LocucionVoz.LocucionVozTexto()
            texto.TextoAudio = "Pulse cobrar para terminar la venta"
            f.Controls.Add(texto)
            f.Show()
            Ctl(Of Button)(texto, "boton").PerformClick()
            ' Dichos keeps each text spoken, and its last entry is what the click read aloud.
            Assert.Equal("Pulse cobrar para terminar la venta", SpeechSynthesizer.Dichos.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SinAudioElBotonDeAyudaAbreLasConsultasDelPrograma()
        Using bd As New BaseDatosPrueba()
            ApuntarAyudasA(bd)
            bd.Ejecutar("INSERT INTO AUDIOS_AYUDA (IdAudio, Texto, Mensaje, TipoProg, Total, Boton) VALUES ('7', 'Elija el cliente', 'Clientes', 'TPV', 0, 'cmdClientes')")
            ' This row belongs to another program, so filtering on TipoProg TPV keeps it out of
            ' the grid.
            bd.Ejecutar("INSERT INTO AUDIOS_AYUDA (IdAudio, Texto, Mensaje, TipoProg, Total, Boton) VALUES ('8', 'Otro programa', 'Otro', 'GESTION', 9, 'cmdOtro')")
            Using f As New Form(), ayuda As New LocucionVoz.LocucionVoz()
                ayuda.AudiosTipoProgramaAyuda = "TPV"
                ayuda.AudiosBotonAyuda = "cmdClientes"
                ayuda.AudiosNomPrograma = ""
                f.Controls.Add(ayuda)
                f.Show()
                Ctl(Of Button)(ayuda, "boton").PerformClick()
                ' Single fails if the click opened no consultation window or more than one.
                Dim consultas = Application.OpenForms.OfType(Of LocucionVoz.frmConsultas)().Single()
                Try
                    Dim grid = Ctl(Of DataGridView)(consultas, "gridConsultas")
                    Dim filas = CType(grid.DataSource, DataTable).Rows
                    Assert.Equal(1, filas.Count)
                    Assert.Equal("7", filas(0)("IdAudio"))
                    ' Choosing a row removes that audio from the list table and speaks its text.
                    CierreDialogos.PulsarCelda(grid, 0)
                    Assert.Equal(0L, CLng(bd.Valor("SELECT COUNT(*) FROM AUDIOS_AYUDA WHERE IdAudio = '7'")))
                    Assert.Equal("Elija el cliente", SpeechSynthesizer.Dichos.Last())
                Finally
                    ' The window was opened by the click and is not covered by the Using, so it is
                    ' closed here even when an assertion fails.
                    consultas.Close()
                End Try
            End Using
        End Using
    End Sub
End Class
