''' <summary>
''' Looks up a document's status by its key through ComunicacionPV and records the result in the
''' local database. The constructor stores the connection, key and consecutive number, creates two
''' working folders under the startup path, and loads credentials from EMISOR. Those credentials are
''' what getToken uses, so they are in place before any token request. Consultar writes the returned
''' status to FACTURA_ELECTRONICA and reports any error in a message box.
''' </summary>
Public Class ConsultaFacturaPV_F
    Dim _clave As String
    Dim _numeroConsecutivo As String


    Dim _Usuario As String = ""
    Dim _Contrasena As String = ""

    Dim pathXML As String = Application.StartupPath & "\XML_CE\"

    Public Sub New(ByVal _bd As ConexionNet, ByVal _clave As String, ByVal _numeroConseutivo As String)

        bd = _bd
        con = bd._conexion
        Me._clave = _clave
        Me._numeroConsecutivo = _numeroConseutivo


        If Not System.IO.File.Exists(Application.StartupPath & "\Notas_Credito") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Notas_Credito")
        End If

        If Not System.IO.File.Exists(pathXML) Then
            My.Computer.FileSystem.CreateDirectory(pathXML)
        End If

        ConsultaUsuarioClave()

    End Sub

    Public Sub Consultar()

        Try

            ' A key of only spaces counts as empty. A Nothing key throws here and is shown by the
            ' Catch.
            If _clave.Trim.Length = 0 Then

                MsgBox("El parámetro Clave está vacío", vbOKOnly)

                Return

            End If

            Dim _objComunicacionPV As New ComunicacionPV

            Dim _datosEmisor As ComunicacionPV.DatosTributarios = _objComunicacionPV.ConsultarEC(_clave)

            Dim _estadoDocumento As String = "Estado: " & _datosEmisor.Estado & ""

            Dim _campos As String = "Última consulta:" & _clave & " "

            ' The remaining arguments are passed as empty, False or -1.
            bd.Update_BD_Local("FACTURA_ELECTRONICA", _estadoDocumento, "", False, _campos, False, "", "", "", -1)

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Public Function getToken() As String

        Try

            Dim _Token As New TokenHaciendaPV
            _Token.GetTokenHacienda(_Usuario, _Contrasena)
            Return _Token.accessToken

        Catch ex As Exception

            MsgBox(ex.Message)
            ' Rethrows after showing the message, so callers still see the failure.
            Throw

        End Try

    End Function

    Private Sub ConsultaUsuarioClave()

        Dim _SQL As String = "SELECT * FROM EMISOR"

        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_SQL)

        ' Only the first EMISOR row is read. With no rows, or null columns, the credentials stay
        ' empty strings.
        If dtr.Read Then

            _Usuario = IIf(IsDBNull(dtr("Username")), "", dtr("Username"))
            _Contrasena = IIf(IsDBNull(dtr("Password")), "", dtr("Password"))

        End If

        dtr.Close()

    End Sub

End Class
