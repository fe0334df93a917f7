' Posts a sale total as a URL-encoded form to an HTTP service on localhost port 3000 and reports
' whether the exchange completed.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class EnvioCash

    Public Function EnviarVenta(ByVal total As Double) As Boolean
        Try
            Dim request As HttpWebRequest = WebRequest.Create("http://localhost:3000")
            Dim encode As UTF8Encoding = New UTF8Encoding()
            Dim mensaje As String = "valor=" & total & "&message=Message from mobile"
            Dim data As Byte() = encode.GetBytes(mensaje)

            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = data.Length

            Using stream = request.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using

            ' The response is only opened and disposed, so success means the request was sent and
            ' a response came back without an exception; any exception yields False.
            Using response As WebResponse = request.GetResponse()
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
