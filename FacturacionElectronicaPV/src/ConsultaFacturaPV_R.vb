' Looks up the electronic status of one invoice by its key and records that status locally. The
' constructor opens the connection into the shared bd and con, prepares the log folders and loads
' the Hacienda credentials. getToken later passes those credentials to TokenHaciendaPV. Consultar
' asks ComunicacionPV for the status and writes it through bd.
Imports FacturacionElectronicaPV.Principal

Public Class ConsultaFacturaPV_R
    Private strClave, numeroConsecutivo, userToken, passwordToken, strRutaXML As String

    Sub New(_clave As String, _numeroConseutivo As String)
        userToken = ""
        passwordToken = ""
        strRutaXML = Application.StartupPath & "\Logs_Jalbedor\XML_FE\"
        ' This must run before Get_UsuarioPasswordToken, which reads through bd.
        bd = ConexionNet.AbrirConexionXTipoPrograma(tipo_programa)
        con = bd._conexion
        strClave = _clave
        numeroConsecutivo = _numeroConseutivo
        If Not System.IO.File.Exists(Application.StartupPath & "\Logs_Jalbedor\Comprobantes_QR") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Logs_Jalbedor\Comprobantes_QR")
        If Not System.IO.File.Exists(strRutaXML) Then My.Computer.FileSystem.CreateDirectory(strRutaXML)
        Get_UsuarioPasswordToken()
    End Sub

    Public Sub Consultar()
        Try
            ' A blank key stops here after a message, so nothing is written to the database.
            If Me.strClave.Trim.Length = 0 Then
                MsgBox("Clave no encontrada")
                Return
            End If

            Dim wsFE As New ComunicacionPV

            Dim dtEC As ComunicacionPV.DatosTributarios = wsFE.ConsultarEC(Me.strClave)

            'Actualizar estado del documento
            Dim msgEstadoFE As String = "Estado: " & dtEC.Estado & ""

            Dim msgHistorial As String = "-Consultando estado documento: " & Me.strClave & "."

            ' Stores the status text and the history line through bd under the facturas table.
            bd.Update_BD_Local("facturas", msgEstadoFE, "", False, msgHistorial, False, "", "", "", -1L)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Function getToken() As String
        Try
            Dim _token As New TokenHaciendaPV
            _token.GetTokenHacienda(userToken, passwordToken)

            Return _token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Rethrows after showing the message, so the caller still sees the failure.
            Throw
        End Try
    End Function

    Private Sub Get_UsuarioPasswordToken()
        Dim sql As String = "SELECT TOP 1 tokenHacienda, userHacienda, passwordHacienda FROM dt_datos_facturacion"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' With no row, both credentials stay empty as set in the constructor, and null columns
        ' also become empty strings.
        If dr.Read Then
            userToken = IIf(IsDBNull(dr.Item("userHacienda")), "", dr.Item("userHacienda"))
            passwordToken = IIf(IsDBNull(dr.Item("passwordHacienda")), "", dr.Item("passwordHacienda"))
        End If
        dr.Close()
    End Sub


End Class
