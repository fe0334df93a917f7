' Reads the data-protection text and the invoice observations from the database for printing. One
' function in each pair only reports whether its query returns a row. The other reads a single
' column from the first row as a String. Every function runs its query through the shared
' conexionBD and closes the reader before returning.
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.ServiceModel
Imports System.Net.NetworkInformation
Imports FacturacionElectronicaPV.ServicioComprobacionQR
Imports FacturacionElectronicaPV.ComunicacionAlvatec.ALVATEC.ContractoServicio.WcfSDSFE
Imports FacturacionElectronicaPV.ModuloNotificacionesPush
Imports System.Numerics
Imports FacturacionElectronicaPV.Serializacion
Imports System.Web
Imports System.Management
Imports System.Text.Encoding


Partial Public Class ImprimirFacturaVF_T
#Region "witches"
    ''' <summary>
    ''' Shared connection used by all four functions, so it must be assigned before any of them is
    ''' called.
    ''' </summary>
    Private conexionBD As ConexionNet
#End Region

#Region "Funciones Generales"

    ''' <summary>
    ''' Returns True as soon as the query yields one row, without looking at its columns. A row
    ''' whose text is null still gives True, while ObtenerTextoProteccionDatos would return "".
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim mostrar As Boolean = False

        Dim sentencia = SentenciasBD.DameSentencia(SentenciasBD.EnumSent.se_dameInfoEmpresaTextoProteccionDatos)
        Dim DTR_TextoProteccionDatos As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sentencia)
        If DTR_TextoProteccionDatos.Read() Then
            mostrar = True
        End If
        DTR_TextoProteccionDatos.Close()

        Return mostrar
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim Res = ""

        Dim sentencia = SentenciasBD.DameSentencia(SentenciasBD.EnumSent.se_dameInfoTextoProteccionDatos)
        Dim DTR_TextoProteccionDatos As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sentencia)
        If DTR_TextoProteccionDatos.Read Then
            ' Only the first row is read. A DBNull column becomes "", and so does no row at all.
            Res = CStr(IIf(IsDBNull(DTR_TextoProteccionDatos.Item(CONSTANTES_JSON.TEXTO_PROTECCION_LOPD)), "", DTR_TextoProteccionDatos.Item(CONSTANTES_JSON.TEXTO_PROTECCION_LOPD)))
        End If
        DTR_TextoProteccionDatos.Close()

        Return Res
    End Function

    'Observaciones de la factura
    Public Function MostarObservacionesFactura() As Boolean
        ' Same test as MostarTextoProteccionDatos, on the observations query. Any returned row
        ' gives True, whatever its content.
        Dim mostrar As Boolean = False

        Dim sentencia = SentenciasBD.DameSentencia(SentenciasBD.EnumSent.se_dameObservacionesFactura)
        Dim DTR_ObserFactura As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sentencia)
        If DTR_ObserFactura.Read() Then
            mostrar = True
        End If
        DTR_ObserFactura.Close()

        Return mostrar
    End Function

    Public Function ObtenerObservacionesFactura() As String
        Dim Res = ""

        Dim sentencia = SentenciasBD.DameSentencia(SentenciasBD.EnumSent.se_DameOserFactura)
        Dim DTR_ObserFactura As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sentencia)
        If DTR_ObserFactura.Read Then
            ' Only the first row counts. A DBNull value or no row gives "".
            Res = CStr(IIf(IsDBNull(DTR_ObserFactura.Item(CONSTANTES_JSON.CAMPO_OBSERVACIONES_FACTURAS)), "", DTR_ObserFactura.Item(CONSTANTES_JSON.CAMPO_OBSERVACIONES_FACTURAS)))
        End If
        DTR_ObserFactura.Close()

        Return Res
    End Function

#End Region
End Class
