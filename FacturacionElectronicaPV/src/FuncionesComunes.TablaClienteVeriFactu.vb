' Reads VeriFactu data from the database for electronic invoicing. It gets the time stamp of the
' latest entry in a VeriFactu table, creates the VeriFactu table when a schema lookup does not
' find it, and reads a client's fiscal data from Clientes. Both client readers choose column names
' by testing substrings of the lowercased database name. The validating reader then blanks the
' returned name when the identifier cannot be accepted, so an empty result means the client cannot
' be identified.
Imports system.Windows.Forms
Imports System.Security.Cryptography.X509Certificates
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature.Parameters
Imports FirmaXadesNet.Utils
Imports FirmaXadesNet.Crypto
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports ThoughtWorks.QRCode.Codec

Partial Public Module FuncionesComunes

    ''' <summary>
    ''' Returns the current time when the table has no rows or the latest Alta value is null or
    ''' empty.
    ''' </summary>
    Function ObtenerFVeriFactu(bd As ConexionNet, disco As String, proc As String) As DateTime
        Dim resultado As DateTime = System.DateTime.Now

        ' The table name is "VeriFactu" followed by the disk and process strings. Sorting by
        ' descending Id puts the latest entry first, and only that row is read.
        Dim sql As String = "SELECT Alta from VeriFactu" & disco & proc & " ORDER BY Id_VeriFactu DESC"
        Dim dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            Dim CadenaAlta As String = IIf(IsDBNull(dr("Alta")), "", dr("Alta"))
            If CadenaAlta.Length > 0 Then
                ' Alta holds a hexadecimal tick count, then a "P", then a counter. For example,
                ' "1FP5" gives hex "1F", which is 31 ticks, and counter 5.
                Dim horaHexadecimal As String = CadenaAlta.Split("P")(0)
                Dim timeStampLong As Long = Convert.ToInt64(horaHexadecimal, 16) 'Convertimos a Long
                ' The Long constructor treats the value as 100-nanosecond ticks counted from
                ' 0001-01-01.
                Dim fechaHora As DateTime = New DateTime(timeStampLong) 'Creamos la fecha
                ' Alta must contain a "P". Otherwise there is no second part, and this line
                ' throws.
                Dim ContadorPeticion As Integer = CadenaAlta.Split("P")(1)
                resultado = fechaHora
            End If
        End If
        dr.Close()
        Return resultado
    End Function

    Public Sub crearTablaVeriFactu(con As OleDbConnection, bd As ConexionNet)
        Dim strSQL As String = ""
        On Error GoTo 0
        ' Resume Next swallows any error from the schema lookup or from the table creation, so the
        ' caller never sees a failure.
        On Error Resume Next
        ' The fourth restriction limits the schema rows to the table name given by
        ' NombreTablaParaCreacion.
        Dim dt As DataTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, NombreTablaParaCreacion})
        Dim encontrado As Boolean = False
        Dim vi As Integer = 0
        ' The loop stops at the first row whose name matches.
        Do While vi < dt.Rows.Count And Not encontrado
            If dt.Rows(vi).Item(TABLE_NAME).ToString = "VeriFactuUltimaSesion" Then
                encontrado = True
            End If
            vi += 1
        Loop
        If Not encontrado Then
            ' The CREATE statement runs only when no matching row was found.
            strSQL = sqlCreacionTablaVeriFactu()
            bd.GrabacionBD(strSQL)
        End If
        On Error GoTo 0
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Returns Raz_cli for the client code and fills the ByRef fields. If no row exists, or if the
    ''' chosen branch does not read a field, that field keeps whatever the caller passed in.
    ''' </summary>
    Function ObtenerDatosVeriFactuClienteXCodigoSinValidar(bd As ConexionNet, codigo As Long, ByRef apellidos As String, ByRef dni As String, ByRef cp As String, ByRef direccion As String, ByRef esExtranjero As Boolean, ByRef codPais As String) As String
        Dim nombrebd As String = obtenerNombreBD(bd._conexion)
        nombrebd = nombrebd.ToLower
        Dim nombre As String = ""
        Dim dr = bd.ConsultaBD_DataTableReader("select * from Clientes where codigo=" & codigo)
        If dr.Read Then
            ' The Clientes layout differs between databases. This branch reads no foreign flag or
            ' country code.
            If nombrebd.Contains("renvirel") Or nombrebd.Contains("sysalor") Or nombrebd.Contains("galviza") Then
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                apellidos = IIf(IsDBNull(dr("Apellido_cli")), "", dr("Apellido_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("Cp_cli")), "", dr("Cp_cli"))
                direccion = IIf(IsDBNull(dr("dir_cli")), "", dr("dir_cli"))
            ElseIf nombrebd.Contains("obrarix") Or nombrebd.Contains("brabedex") Then
                ' This layout has no surname column and names the postal code and address columns
                ' differently.
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("cod_postal")), "", dr("cod_postal"))
                direccion = IIf(IsDBNull(dr("direccion")), "", dr("direccion"))
                ' A null Extranjero counts as a domestic client.
                esExtranjero = IIf(IsDBNull(dr("Extranjero")), False, dr("Extranjero"))
                codPais = IIf(IsDBNull(dr("Cod_pais")), "", dr("Cod_pais"))
            Else
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                apellidos = IIf(IsDBNull(dr("Apellido_cli")), "", dr("Apellido_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("CP_cli")), "", dr("CP_cli"))
                direccion = IIf(IsDBNull(dr("dir_cli")), "", dr("dir_cli"))
                esExtranjero = IIf(IsDBNull(dr("Extranjero")), False, dr("Extranjero"))
                codPais = IIf(IsDBNull(dr("Cod_pais")), "", dr("Cod_pais"))
            End If
        End If
        dr.Close()
        Return nombre
    End Function
    ''' <summary>
    ''' Obtiene los datos del cliente para VeriFactu y valida su identificador fiscal.
    ''' </summary>
    ''' <param name="bd">Conexión abierta</param>
    ''' <param name="codigo">Codigo de cliente</param>
    ''' <param name="apellidos">Apellidos</param>
    ''' <param name="dni">DNI</param>
    ''' <param name="cp">Código postal</param>
    ''' <param name="direccion">Direccion</param>
    ''' <returns>Devuelve el nombre (razón) del cliente. Si el dni esta mal, el empresario no tiene dni pasaportes ni nada y puso un telefono como identificador, se devuelve "".</returns>
    Function ObtenerDatosVeriFactuClienteXCodigo(bd As ConexionNet, codigo As Long, ByRef apellidos As String, ByRef dni As String, ByRef cp As String, ByRef direccion As String) As String
        ' Runs the same column selection as the non-validating reader, and then applies the
        ' identifier checks below.
        Dim nombrebd As String = obtenerNombreBD(bd._conexion)
        nombrebd = nombrebd.ToLower
        Dim esExtranjero As Boolean = False
        Dim codpais As String = ""
        Dim nombre As String = ""
        Dim dr = bd.ConsultaBD_DataTableReader("select * from Clientes where codigo=" & codigo)
        If dr.Read Then
            If nombrebd.Contains("renvirel") Or nombrebd.Contains("sysalor") Or nombrebd.Contains("galviza") Then
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                apellidos = IIf(IsDBNull(dr("Apellido_cli")), "", dr("Apellido_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("Cp_cli")), "", dr("Cp_cli"))
                direccion = IIf(IsDBNull(dr("dir_cli")), "", dr("dir_cli"))
            ElseIf nombrebd.Contains("obrarix") Or nombrebd.Contains("brabedex") Then
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("cod_postal")), "", dr("cod_postal"))
                direccion = IIf(IsDBNull(dr("direccion")), "", dr("direccion"))
                esExtranjero = IIf(IsDBNull(dr("Extranjero")), False, dr("Extranjero"))
                codpais = IIf(IsDBNull(dr("Cod_pais")), "", dr("Cod_pais"))
            Else
                nombre = IIf(IsDBNull(dr("Raz_cli")), "", dr("Raz_cli"))
                apellidos = IIf(IsDBNull(dr("Apellido_cli")), "", dr("Apellido_cli"))
                dni = IIf(IsDBNull(dr("Nif_cli")), "", dr("Nif_cli"))
                cp = IIf(IsDBNull(dr("CP_cli")), "", dr("CP_cli"))
                direccion = IIf(IsDBNull(dr("dir_cli")), "", dr("dir_cli"))
                esExtranjero = IIf(IsDBNull(dr("Extranjero")), False, dr("Extranjero"))
                codpais = IIf(IsDBNull(dr("Cod_pais")), "", dr("Cod_pais"))
            End If

        End If
        dr.Close()

        ' Keeps the name because the checks below first blank it and may restore it.
        Dim nombreOriginal As String = nombre
        ' A client without an identifier returns an empty name.
        If dni.Length = 0 Then
            nombre = ""
            Return nombre
        Else

            ' Generic placeholder identifiers are rejected. Contains also matches them inside
            ' longer strings, and the match is case-sensitive, so "99999999R" in upper case is not
            ' caught.
            If dni.Contains("22222222J") Or dni.Contains("99999999r") Or dni.Contains("BA-9999-BA") Then
                nombre = ""
                Return nombre
            Else
                If Not esExtranjero Then
                    ' Domestic identifiers are tried as CIF, then NIF, then NIE. The name survives
                    ' if any one of these checks passes.
                    Dim res = ComprobacionQR.CalculosCIFDNI.ValidarCIF(dni)
                    If res Then

                    Else
                        nombre = ""
                        'CALCULOS CIFDNI ANTES DE COMPROBARACION
                        Dim resu As Boolean = Verificar_NIF(dni)
                        If resu Then
                            nombre = nombreOriginal
                        Else
                            nombre = ""
                            'CALCULOS CIFDNI ANTES DE COMPROBARACION
                            Dim rese As Boolean = Verificar_NIE(dni)
                            If rese Then
                                nombre = nombreOriginal
                            Else
                                nombre = ""
                            End If
                        End If
                    End If
                Else
                    ' Foreign identifiers are not validated. Only the country code is checked, and
                    ' it must be one or two characters: "FR" keeps the name, while "" or "FRA"
                    ' blanks it.
                    If codpais.Length = 0 Then
                        nombre = ""
                    End If
                    If codpais.Length > 2 Then
                        nombre = ""
                    End If
                End If
                ' The result is either the original name or an empty string.
                Return nombre
            End If
        End If
    End Function

End Module
