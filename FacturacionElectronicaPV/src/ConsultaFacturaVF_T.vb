''' <summary>
''' Looks up the receiver-side state of an electronic invoice by its key and logs the result in the
''' local database. The constructor opens the connection shared through Principal and then loads
''' credentials from config, so Consultar and getToken depend on construction having run first.
''' </summary>
Public Class ConsultaFacturaVF_T
    Dim clave, numeroConsecutivo As String
    Dim user_hacienda_test As String = ""
    Dim pass_hacienda_test As String = ""
    Dim ruta_path As String = Application.StartupPath & "\Data"
    Public Sub New(_clave As String, _numeroConseutivo As String)
        ' The connection lives on Principal, and ConsultarAuthHacienda reads through it, so it
        ' must be opened before that call.
        Principal.bd = ConexionNet.AbrirConexionXTipoPrograma(Principal.tipo_programa)
        Principal.con = Principal.bd._conexion

        clave = _clave
        numeroConsecutivo = _numeroConseutivo
        If System.IO.File.Exists(Application.StartupPath & "\Data") = False Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\Data")
        End If
        If System.IO.File.Exists(ruta_path) = False Then
            System.IO.Directory.CreateDirectory(ruta_path)
        End If
        ConsultarAuthHacienda()
    End Sub

    Public Sub Consultar()
        Try
            If clave.Trim.Length = 0 Then
                MsgBox("La clave no puede estar vacia.")
                Exit Sub
            End If
            Dim path_file_pdf As String = ruta_path & "\FacturaElectronica.pdf"
            Dim consecutivo As String = ""

            ' With no consecutive number, the key stands in for it in the log text, e.g. key "K"
            ' and empty number give "consecutivo K".
            If numeroConsecutivo.Length = 0 Then
                consecutivo = clave
            Else
                consecutivo = numeroConsecutivo
            End If


            Dim conecPV As New ComunicacionPV()
            Dim Cel = conecPV.ConsultarEC(clave)
            Dim estado As String = "Receptor: " & Cel.Estado
            Dim xml As String = "Consultado clave: " & clave & " consecutivo " & consecutivo

            ' Stores the receptor state and log text in facturas_electronicas, passing empty,
            ' False or -1 for the remaining arguments.
            Principal.bd.Update_BD_Local("facturas_electronicas", estado, "", False, xml, False, "", "", "", -1L)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Function getToken() As String
        Try
            Dim firmaHacienda As New TokenHaciendaPV()
            firmaHacienda.GetTokenHacienda(user_hacienda_test, pass_hacienda_test)
            Return firmaHacienda.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Rethrows after the message box so callers still see the failure.
            Throw
        End Try
    End Function

    Private Sub ConsultarAuthHacienda()
        Dim objfe As EmisorPVJS = Nothing
        Dim consulta As String = "select mh_usuario, mh_password from config "
        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first config row is read; null columns become empty strings, and with no row
        ' the credentials stay empty.
        If dt.Read Then
            user_hacienda_test = IIf(IsDBNull(dt("mh_usuario")), "", dt("mh_usuario"))
            pass_hacienda_test = IIf(IsDBNull(dt("mh_password")), "", dt("mh_password"))
        End If
        dt.Close()
    End Sub
End Class
