Imports System.IO
Imports System.Net
Imports System.ServiceModel

''' <summary>001: the question sender, the chat client, the log and the document reader, each against its stand-in on this machine.</summary>
Public Class ChatAsistentePruebas
    ' The addresses that ChatAsistente's settings (UrlServicioPreguntas, UrlServicioChat) point at.
    Private Const DireccionPreguntas As String = "http://localhost:8741/Service1.svc"
    ''' <summary>
    ''' Questions, chat and documents each listen on their own port (8741, 8742, 8743).
    ''' </summary>
    Private Const PrefijoChat As String = "http://localhost:8742/"
    ''' <summary>
    ''' The document has two sentences, and each chat answer is expected to be exactly the one
    ''' sentence that fits the question.
    ''' </summary>
    Private Const Documento As String = "El horario de la tienda es de nueve a dos. Los pedidos se envían en tres días."

    <Fact>
    Public Sub EnvioPreguntasGuardaLaPreguntaEnElServicio()
        Dim fichero As String = Path.GetTempFileName()
        Try
            EnHiloAparte(
                Sub()
                    Dim host As ServiceHost = ServicioPreguntas.Servicio.Iniciar(DireccionPreguntas, fichero)
                    Try
                        ' The question is sent when EnvioPreguntas is built: the object is never
                        ' used again, yet the file then holds it.
                        Dim envio As New EnvioPreguntas("SERIE-1", "¿Cómo hago una copia?", "TPV", "ana@correo.es", "Ana")
                    Finally
                        ' The host is closed in Finally, so its address is released even when
                        ' sending throws.
                        host.Close()
                    End Try
                End Sub)
            ' The service writes one line per question, tab-separated in the order serial,
            ' product, email, name, question, which differs from the constructor's order, where
            ' the question comes second.
            Assert.Equal("SERIE-1" & vbTab & "TPV" & vbTab & "ana@correo.es" & vbTab & "Ana" & vbTab & "¿Cómo hago una copia?", File.ReadAllLines(fichero).Single())
        Finally
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Public Async Function ElChatRespondeDesdeElDocumentoTambienTrasBorrarElHistorial() As Task
        Dim servidor As HttpListener = ServicioChat.Servidor.Iniciar(PrefijoChat)
        Try
            Dim chat As New ChatGPTClient("clave", Documento)
            Assert.Equal("El horario de la tienda es de nueve a dos.", Await chat.GetChatGPTResponse("¿Qué horario tiene la tienda?", ""))
            ' Clearing the history keeps the document: the second answer still comes from it.
            chat.ClearHistory()
            Assert.Equal("Los pedidos se envían en tres días.", Await chat.GetChatGPTResponse("¿Cuándo llegan los pedidos?", ""))
        Finally
            servidor.Stop()
        End Try
    End Function

    <Fact>
    Public Async Function SinServicioElChatDevuelveElError() As Task
        ' With no server listening on the chat address, the client returns a text starting "Error:
        ' " instead of throwing.
        Dim respuesta As String = Await New ChatGPTClient("clave", Documento).GetChatGPTResponse("¿Qué horario tiene la tienda?", "")
        Assert.StartsWith("Error: ", respuesta)
    End Function

    <Fact>
    Public Sub ChatLoggerAnadeUnaLineaPorMensaje()
        Dim fichero As String = Path.GetTempFileName()
        Try
            ' GetTempFileName creates an empty file, so after two messages the file holds exactly
            ' two lines, each in the form date time - sender: text.
            Dim registro As New ChatLogger(fichero)
            registro.LogMessage("Ana", "hola")
            registro.LogMessage("Asistente", "buenos días")
            Dim lineas As String() = File.ReadAllLines(fichero)
            Assert.Equal(2, lineas.Length)
            Assert.Matches("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2} - Asistente: buenos días$", lineas(1))
        Finally
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Public Async Function ReadGoogleDocDescargaElTextoDelDocumento() As Task
        ' A GUID in the folder name keeps separate runs from sharing files.
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "documentos_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        ' The file is named after the document id in the URL, abc123, plus .txt.
        File.WriteAllText(Path.Combine(carpeta, "abc123.txt"), Documento)
        Dim servidor As HttpListener = DescargaDocumentos.Servidor.Iniciar("http://localhost:8743/", carpeta)
        Try
            Assert.Equal(Documento, Await GoogleDocsReader.ReadGoogleDoc("http://localhost:8743/document/d/abc123/edit?usp=sharing"))
            ' An id with no matching file gives Nothing rather than an exception.
            Assert.Null(Await GoogleDocsReader.ReadGoogleDoc("http://localhost:8743/document/d/otro/edit?usp=sharing"))
        Finally
            servidor.Stop()
            Directory.Delete(carpeta, True)
        End Try
    End Function
End Class
