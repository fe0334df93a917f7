' Queries the electronic-invoice status for one key and records the outcome. The constructor opens
' the connection, makes sure the ConsultasEC folder exists and loads API credentials. Consultar
' asks ComunicacionPV for the key's state and writes a "Consulta Estado" message to
' STA_PuntoVenta_Facturas. getToken exchanges the loaded credentials for an access token, so
' credentials must be read first, which the constructor ensures.
Imports FacturacionElectronicaPV.Principal
Imports System.Data.SqlClient
Imports FacturaClasesJSON_Nueva

Public Class ConsultaFacturaPV_T

    Private clave As String
    Private numeroConsecutivo As String
    ''' <summary>
    ''' These stay empty when no emitter row exists or a column is NULL, and getToken then sends
    ''' empty credentials.
    ''' </summary>
    Dim Usuario_HA As String = ""
    Dim Clave_HA As String = ""
    Private dir As String = Application.StartupPath & "\ConsultasEC"

    Sub New(ByVal _clave As String, ByVal _numeroConseutivo As String)
        MyBase.New()
        ' The connection must be open before GetCredencialesApiHacienda runs, because that method
        ' queries through it.
        bd = ConexionNet.AbrirConexionXTipoPrograma(tipo_programa)
        con = bd._conexion

        clave = _clave
        numeroConsecutivo = _numeroConseutivo

        If Not System.IO.File.Exists(Application.StartupPath & "\ConsultasEC") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\ConsultasEC")
        End If
        If Not System.IO.File.Exists(dir) Then
            My.Computer.FileSystem.CreateDirectory(dir)
        End If
        GetCredencialesApiHacienda()
    End Sub

    Public Sub Consultar()
        Try

            If clave.Trim.Length = 0 Then
                MsgBox("No se encuentra el número de clave ", vbOKOnly)
                Exit Sub
            End If

            Dim path As String = dir & "\"
            Dim idFactura = ""

            ' The consecutive number is preferred, and an empty one falls back to the key: for
            ' example, "" gives idFactura = clave.
            If numeroConsecutivo.Length = 0 Then
                idFactura = clave
            Else
                idFactura = numeroConsecutivo
            End If

            Dim comunicacion As New ComunicacionPV
            Dim estado As ComunicacionPV.DatosTributarios = comunicacion.ConsultarEC(clave)
            Dim e_respuesta As String = "Consulta Estado: " & estado.Estado & ""
            Dim msg As String = "Estado consulta factura electrónica con clave: " & clave & " hecha."
            bd.Update_BD_Local("STA_PuntoVenta_Facturas", e_respuesta, "", False, msg, False, "", "", "", -1)
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly)
        End Try
    End Sub
    Public Function getToken() As String
        Try
            Dim tokenHaciendaPV As New TokenHaciendaPV
            tokenHaciendaPV.GetTokenHacienda(Usuario_HA, Clave_HA)
            Return tokenHaciendaPV.accessToken
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly)
            ' Rethrows after showing the message, so callers still see the failure.
            Throw
        End Try
    End Function

    Private Sub GetCredencialesApiHacienda()
        Dim sql_r As EmisorPVJS = Nothing
        Dim sql As String = "SELECT* FROM STA_EncabezadoEmisorPV"
        Dim oData As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' Only the first row is read, so further emitter rows are ignored.
        If oData.Read Then
            Usuario_HA = IIf(IsDBNull(oData("CredencialesApiUsuario")), "", oData("CredencialesApiUsuario"))
            Clave_HA = IIf(IsDBNull(oData("CredencialesApiClave")), "", oData("CredencialesApiClave"))
        End If
        oData.Close()
    End Sub
End Class
