' Queries the tax authority for the status of one invoice key and records that status on the local
' sale record. The constructor takes a shared database connection, ensures the output folders
' exist and loads the issuer's token credentials from the company data table, which getToken later
' uses. Consultar sends the key through ComunicacionPV and writes the returned state into
' fc_ventamostrador, showing errors in a message box instead of raising them.
Imports System.IO
Imports System.Windows.Forms
Imports FacturacionElectronicaPV.ComunicacionPV

Public Class ConsultaFacturaVF_F
    'Variables uso en conexion
    Dim claveFactura As String
    Dim numeroConsecutivo As String
    Dim rutaComprobante As String = Application.StartupPath & "\Comprobante_Consultado\"

    Public Sub New(_bd As ConexionNet, _clave As String, _numeroConseutivo As String)
        'Conexion con la base de datos
        bd = _bd
        ' bd and con are set before CargarDatosEmisor runs, since that method queries through bd.
        con = bd._conexion
        claveFactura = _clave
        numeroConsecutivo = _numeroConseutivo

        'Verificando rudias de comprobantes
        If Not File.Exists(Application.StartupPath & "\Enviado_Hacienda\") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Enviado_Hacienda\")
        End If

        If Not File.Exists(rutaComprobante) Then
            My.Computer.FileSystem.CreateDirectory(rutaComprobante)
        End If

        CargarDatosEmisor()
    End Sub

    Public Sub Consultar()
        Try
            ' A blank key stops here, before any service call or database update.
            If claveFactura.Trim.Length = 0 Then
                MsgBox("No hay clave de factura")
                Exit Sub
            End If

            Dim espectaRecepcion_path As String = rutaComprobante & "ComprobanteConsulta.xml"

            Dim numeroConsec As String = ""

            If numeroConsecutivo.Length = 0 Then
                numeroConsec = claveFactura
            Else
                numeroConsec = numeroConsecutivo
            End If

            Dim service As New ComunicacionPV

            Dim res As ComunicacionPV.DatosTributarios = service.ConsultarEC(claveFactura)

            Dim estadoFactura = "Etado: " & res.Estado

            ' Single quotes in the key are doubled so it fits inside the quoted SQL value, e.g.
            ' A'B becomes 'A''B'; the same update resets xml and xml_off to 0.
            Dim setDocumento As String = "xml=0, xml_off=0, Llave='" & claveFactura.Replace("'", "''") & "'"
            bd.Update_BD_Local("fc_ventamostrador", estadoFactura, "", False, setDocumento, False, "", "", "", -1)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Public Function getToken() As String
        Try
            Dim tokenApi = New TokenHaciendaPV()

            tokenApi.GetTokenHacienda(Usuario_Token, Password_Token)

            Return tokenApi.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            ' The exception is rethrown after the message, so callers still see the failure.
            Throw
        End Try

    End Function

    Dim Usuario_Token As String = ""
    Dim Password_Token As String = ""


    Private Sub CargarDatosEmisor()
        'Verificar si existen los datos de comprobante para consiguir los datos del emisor

        Dim registro As EmisorPVJS = Nothing
        Dim sqlString As String = "select * from fc_datosempresa limit 1"

        Dim Dir As DataTableReader = bd.ConsultaBD_DataTableReader(sqlString)
        ' Only the first company row is read; with no row, or null columns, the credentials stay
        ' empty strings.
        If Dir.Read Then
            ' EMISOR 
            Usuario_Token = IIf(IsDBNull(Dir("prod_usuario_token")), "", Dir("prod_usuario_token"))
            Password_Token = IIf(IsDBNull(Dir("prod_password_token")), "", Dir("prod_password_token"))

        End If
        Dir.Close()
    End Sub

End Class
