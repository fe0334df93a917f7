' Talks to a cash device over one TCP socket shared by every instance, using pipe-delimited ASCII
' commands: STO registers a sale amount for a ticket, and GTR asks what was collected for it. Both
' public methods return False on an empty host or port. They then go through Conexión, which
' replaces the shared socket when it is disconnected. Each method sends one command and reads a
' single reply of up to 1024 bytes.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class EnvioCashKeeper
    ''' <summary>
    ''' Being Shared, the connection outlives each call and instance, and Conexión may swap it for a
    ''' new socket.
    ''' </summary>
    Public Shared s As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp) 'Socket global para conexión

    Public Function EnviarVenta(ByVal nroTicket As String, ByVal total As Double, ByVal host As String, ByVal port As String) As Boolean
        Dim ConsultadoVenta = False
        Try
            If host.Length = 0 Or port.Length = 0 Then Return False
            ' An open connection is reused; if reconnecting fails, Send throws and the method
            ' returns False.
            If s.Connected = False Then
                Conexión(host, port)
            End If
            ' The amount is sent in hundredths as a whole number, rounded half away from zero and
            ' formatted culture-independently, e.g. 25.5 becomes 2550.
            Dim total2 As String = CLng(Math.Round(total * 100, MidpointRounding.AwayFromZero)).ToString(Globalization.CultureInfo.InvariantCulture)
            Dim valoresRespuesta As String()
            Dim comando As String = "STO|1|" & nroTicket & "|211|" & total2
            Dim data As [Byte]() = System.Text.Encoding.ASCII.GetBytes(comando)
            s.Send(data) 'Envia la venta

            Dim bytes = New Byte(1023) {}
            ' Receive all repsonse from the server.
            Dim bytesRec As Integer = s.Receive(bytes)
            ' Upper bound bytesRec - 1 gives exactly bytesRec chars for the decoded reply.
            Dim output = New Char(bytesRec - 1 + 1 - 1) {}
            Dim decoder As System.Text.Decoder = System.Text.Encoding.UTF8.GetDecoder()
            Dim charsDecodedCount As Integer = decoder.GetChars(bytes, 0, bytesRec, output, 0)
            Dim respuesta As New String(output)
            valoresRespuesta = respuesta.Split("|"c)

            ' True here means the command went out and some reply arrived; the reply's fields are
            ' not inspected.
            ConsultadoVenta = True
        Catch ex As Exception
            ConsultadoVenta = False
        End Try
        Return ConsultadoVenta
    End Function

    Public Function ConsultarVenta(ByVal nroTicket As String, ByVal total As Double, ByVal host As String, ByVal port As String) As Boolean
        Dim ConsultadoVenta = False
        Try
            If host.Length = 0 Or port.Length = 0 Then Return False
            ' Conexión is always called here. If the socket is already connected, the exception
            ' from connecting again is swallowed there, and Connected still decides.
            If Conexión(host, port) = True Then

                Dim comando As String = "GTR|1|" & nroTicket
                Dim data As [Byte]() = System.Text.Encoding.ASCII.GetBytes(comando)
                s.Send(data) 'Consulta la venta

                Dim bytes = New Byte(1023) {}
                ' Receive all repsonse from the server.
                Dim bytesRec As Integer = s.Receive(bytes)
                Dim output = New Char(bytesRec - 1 + 1 - 1) {}
                Dim decoder As System.Text.Decoder = System.Text.Encoding.UTF8.GetDecoder()
                Dim charsDecodedCount As Integer = decoder.GetChars(bytes, 0, bytesRec, output, 0)
                Dim respuesta As New String(output)
                Dim valoresRespuesta = respuesta.Split("|"c)
                ' Shows the second reply field as the collected amount; a reply without a pipe
                ' makes the index throw, which the empty catch absorbs.
                MessageBox.Show("Recaudado: " & valoresRespuesta(1), "Consulta Recaudado", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
        End Try
        Return ConsultadoVenta
    End Function

    ''' <summary>
    ''' A non-integer port leaves the socket untouched and returns its current state; a malformed ip
    ''' makes IPAddress.Parse throw to the caller, outside the try.
    ''' </summary>
    Private Function Conexión(ByVal ip As String, ByVal port As String) As Boolean
        If IsNumber(port) Then
            Dim ipAdress As System.Net.IPAddress = System.Net.IPAddress.Parse(ip)
            Dim localEndPoint As IPEndPoint = New IPEndPoint(ipAdress, Convert.ToInt32(port))  'Debe especificarse la dirección ip y el puerto
            Try
                ' A disconnected socket is closed and replaced with a fresh one before connecting.
                If s.Connected = False Then
                    s.Close()
                    s = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                End If
                s.Connect(localEndPoint)
            Catch ex As Exception
            End Try
        Else
        End If
        Return s.Connected
    End Function

    Private Shared Function IsNumber(ByVal value As String) As Boolean
        Dim ValorNumero As Integer
        Return Integer.TryParse(value, ValorNumero)
    End Function
End Class
