' Looks up insurer and workshop data for the listing through a series of single-row queries whose
' SQL text comes from BD.Texts. Each function opens a DataTableReader, reads at most the first
' row, turns DBNull into an empty string or 0, and closes the reader before returning.
' CargarDatosAseguradora is the only one with lasting effects: it fills the eight class-level
' fields, so it must run successfully before other members of the partial class read them.
' ObtenertipoFacturaTaller and ObtenerRegTaller use the connection passed in, while the rest use
' the shared conexion field.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports System.Security.Cryptography.Pkcs
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports ComprobacionQR
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Bitmap
Imports System.Windows.Forms

Partial Public Class GenerarListadoVF

    ''' <summary>
    ''' These fields are set only by CargarDatosAseguradora. They stay Nothing until a row is found,
    ''' and they keep their earlier values when a later call finds no row.
    ''' </summary>
    Dim nombreaseguradora As String
    Dim rfc As String
    Dim logo As String
    Dim pais As String
    Dim provincia As String
    Dim email As String
    Dim web As String
    Dim poblacion As String

    Public Function cagrarClausulaRecepcion() As String
        Dim Texto As String = ""
        Dim dtr As DataTableReader

        ' Only the first row of the fixed query is read, and any further rows are ignored.
        dtr = conexion.ConsultaBD_DataTableReader(BD.Texts.ListadoVF32118)
        If dtr.Read Then
            Texto = IIf(IsDBNull(dtr(BD.Texts.ListadoVF32187)), "", dtr(BD.Texts.ListadoVF32187))
        End If
        dtr.Close()
        Return Texto
    End Function

    Public Function obtnerNombreAseguradora(ByVal codigo As Long) As String
        Dim nombre As String = ""
        Dim dtr As DataTableReader

        ' The numeric code is appended straight onto the end of the stored query text.
        dtr = conexion.ConsultaBD_DataTableReader(BD.Texts.ListadoVF32214 & codigo)
        If dtr.Read Then
            nombre = IIf(IsDBNull(dtr(BD.Texts.ListadoVF12995)), "", dtr(BD.Texts.ListadoVF12995))
        End If
        dtr.Close()

        Return nombre
    End Function


    Public Function ObtenertipoFacturaTaller(ByVal conexionBD As ConexionNet, ByVal tabla As String, ByVal numero As Long) As Integer
        Dim dtr As DataTableReader
        Dim tipo As Integer = 0
        ' The table name and the number are spliced around a middle fragment. For example, tabla
        ' "X" and numero 5 give prefix & "X" & fragment & "5".
        dtr = conexionBD.ConsultaBD_DataTableReader(BD.Texts.ListadoVF32605 & tabla & BD.Texts.ListadoVF10742 & numero)

        If dtr.Read Then
            tipo = IIf(IsDBNull(dtr(BD.Texts.ListadoVF32656)), 0, dtr(BD.Texts.ListadoVF32656))

        End If
        dtr.Close()

        Return tipo
    End Function

    Public Function ObtenerRegTaller(ByVal conexionBD As ConexionNet) As String
        Dim dtr As DataTableReader
        Dim registro As String = ""
        ' This query runs on the caller's connection, not on the shared conexion field.
        dtr = conexionBD.ConsultaBD_DataTableReader(BD.Texts.ListadoVF32681)

        If dtr.Read Then

            registro = IIf(IsDBNull(dtr(BD.Texts.ListadoVF457)), "", dtr(BD.Texts.ListadoVF457))
        End If
        dtr.Close()
        Return registro
    End Function


    Public Function CargarDatosAseguradora(ByVal codSeguro As Integer) As Boolean
        Dim correcto As Boolean = False
        Dim cadena As String = BD.Texts.ListadoVF32305 & codSeguro

        Dim dtr As DataTableReader
        dtr = conexion.ConsultaBD_DataTableReader(cadena)
        ' Returning True means all eight fields were refreshed from this row. Returning False
        ' means none of them changed.
        If dtr.Read Then
            nombreaseguradora = IIf(IsDBNull(dtr(BD.Texts.ListadoVF12995)), "", dtr(BD.Texts.ListadoVF12995))
            rfc = IIf(IsDBNull(dtr(BD.Texts.ListadoVF16177)), "", dtr(BD.Texts.ListadoVF16177))
            logo = IIf(IsDBNull(dtr(BD.Texts.ListadoVF18121)), "", dtr(BD.Texts.ListadoVF18121))
            pais = IIf(IsDBNull(dtr(BD.Texts.ListadoVF18140)), "", dtr(BD.Texts.ListadoVF18140))
            provincia = IIf(IsDBNull(dtr(BD.Texts.ListadoVF13381)), "", dtr(BD.Texts.ListadoVF13381))
            email = IIf(IsDBNull(dtr(BD.Texts.ListadoVF13139)), "", dtr(BD.Texts.ListadoVF13139))
            web = IIf(IsDBNull(dtr(BD.Texts.ListadoVF16172)), "", dtr(BD.Texts.ListadoVF16172))
            poblacion = IIf(IsDBNull(dtr(BD.Texts.ListadoVF18159)), "", dtr(BD.Texts.ListadoVF18159))
            correcto = True
        End If
        dtr.Close()

        Return correcto
    End Function


    Public Function UsarDatosEnvio() As Boolean
        Dim esta As Boolean = False
        Dim dtr As DataTableReader
        dtr = conexion.ConsultaBD_DataTableReader(BD.Texts.ListadoVF32796)

        ' Only whether a row exists matters here. No column value is read.
        If dtr.Read Then
            esta = True
        End If
        dtr.Close()
        Return esta
    End Function

End Class
