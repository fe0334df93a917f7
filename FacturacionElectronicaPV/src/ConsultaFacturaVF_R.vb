' Looks up the tax authority status of a received electronic invoice by its key and stores that
' status in the local database. The constructor opens the shared connection on Principal, makes
' sure the document folders exist, and loads the signing user and password. getToken uses those
' credentials, so it relies on the constructor having run first. Consultar asks ComunicacionPV for
' the tax data of the key and writes the result to the local record DATOS_EC_R. Errors are shown
' to the user in a message box.
Imports ComunicacionAlvatec.ComunicacionAlvatec
Imports ComunicacionAlvatec.ComunicacionAlvatec.ComunicacionCliente
Imports ComunicacionAlvatec
Imports System.IO
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode

Public Class ConsultaFacturaVF_R
    'facturas recibidas
    Dim clave, numeroConsecutivo As String

    Dim usuario As String = "", contrasenia As String = ""
    Dim rutaDocumentosEC_ConsultarFV_R As String = Application.StartupPath & "\DocumentosEC\ConsultarFV_R"
    Public Sub New(_clave As String, _numeroConseutivo As String)
        ' The connection is kept in shared Principal fields, and getDatosFirma and Consultar both
        ' use it afterwards.
        Principal.bd = ConexionNet.AbrirConexionXTipoPrograma(Principal.tipo_programa)
        Principal.con = Principal.bd._conexion
        clave = _clave
        numeroConsecutivo = _numeroConseutivo

        If File.Exists(Application.StartupPath & "\DocumentosEC") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\DocumentosEC")
        End If

        If File.Exists(rutaDocumentosEC_ConsultarFV_R) = False Then
            My.Computer.FileSystem.CreateDirectory(rutaDocumentosEC_ConsultarFV_R)
        End If

        getDatosFirma()
    End Sub

    Public Sub Consultar()

        Try

            ' A blank or whitespace-only key ends the query here, before the service is contacted.
            If clave.Trim.Length = 0 Then
                MsgBox("Debe proporcionar la clave del documento")
                Exit Sub
            End If

            Dim rutaDocumentos As String = rutaDocumentosEC_ConsultarFV_R & "/"


            Dim identificadorComprobante As String = ""
            If numeroConsecutivo.Length = 0 Then
                identificadorComprobante = clave
            Else
                identificadorComprobante = numeroConsecutivo
            End If

            'obtiene datos tributarios para actualizar al registro del emisor
            Dim comunicacion As ComunicacionPV = New ComunicacionPV
            Dim datosT As ComunicacionPV.DatosTributarios = comunicacion.ConsultarEC(clave)

            Dim estadoHaciendaComprobante As String = "Estado en hacienda: " & datosT.Estado
            Dim detalleComprobante As String = "Clave: " & clave & "."
            ' Only the status text and the key detail are filled in. The other arguments are
            ' passed as empty, False or -1.
            Principal.bd.Update_BD_Local("DATOS_EC_R", estadoHaciendaComprobante, "", False, detalleComprobante, False, "", "", "", -1)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Function getToken() As String
        Try
            Dim token As TokenHaciendaPV = New TokenHaciendaPV
            token.GetTokenHacienda(usuario, contrasenia)

            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The message is shown first, and then the exception is rethrown so the caller still
            ' sees the failure.
            Throw
        End Try
    End Function

    Private Sub getDatosFirma()
        Dim jsonEmisor As EmisorPVJS = Nothing

        Dim sql As String = "SELECT usuario_firma, contraseña_firma from empresas"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        ' Only the first row of empresas is read. If there is no row, or a column is DBNull, the
        ' credential stays an empty string.
        If dr.Read = True Then
            usuario = IIf(IsDBNull(dr("usuario_firma")), "", dr("usuario_firma"))
            contrasenia = IIf(IsDBNull(dr("contraseña_firma")), "", dr("contraseña_firma"))

        End If
        dr.Close()

    End Sub


End Class
