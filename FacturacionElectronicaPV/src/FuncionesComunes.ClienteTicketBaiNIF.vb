' Looks up a customer row in the Clientes table and returns its NIF column, either unchecked or
' only after the customer's DNI column passes identity checks. obtenerNombreBD supplies the
' database name, and substrings of that name select which columns hold the postcode, address and
' foreign-customer data. Both lookup functions read the row the same way and fill their ByRef
' arguments. The validating one then tries ValidarCIF, Verificar_NIF and Verificar_NIE on the DNI,
' and Verificar_NIF uses CalcularLetraNIF to rebuild the expected check letter.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Partial Public Module FuncionesComunes
    ''' <summary>
    ''' Returns the NIF column as stored. When no row matches, it returns "" and leaves every ByRef
    ''' argument as passed. The gesroja and lordaren_2023 branch never sets apellidos, and the
    ''' gelion branch never sets esExtranjero or codPais.
    ''' </summary>
    Public Function ObtenerDatosTicketBaiClienteXCodigoSinValidar(ByVal bd As ConexionNet, codigo As Long, ByRef apellidos As String, ByRef dni As String, ByRef cp As String, ByRef direccion As String, ByRef esExtranjero As Boolean, ByRef codPais As String) As String
        Dim nombreBD As String = obtenerNombreBD(bd._conexion)
        nombreBD = nombreBD.ToLower
        Dim nif As String = ""
        ' codigo is a Long, so the concatenated condition can only contain a number.
        Dim datoReader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM Clientes WHERE Clientes.codigo=" & codigo)
        If datoReader.Read Then
            ' obtenerNombreBD returns uppercase, so the name is lowered before matching. The
            ' branches are tested in order, so a name containing "gelion" takes the first branch
            ' even if it also contains "gesroja".
            If nombreBD.Contains("gelion") Or nombreBD.Contains("gelion2") Or nombreBD.Contains("gelion5") Then
                ' IIf evaluates both arguments, so the column is read even when it is null. A null
                ' becomes "", or False for extranjero.
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                apellidos = IIf(IsDBNull(datoReader("Apellidos")), "", datoReader("Apellidos"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Codigo_Postal")), "", datoReader("Codigo_Postal"))
                direccion = IIf(IsDBNull(datoReader("Direccion")), "", datoReader("Direccion"))
            ElseIf nombreBD.Contains("gesroja") Or nombreBD.Contains("lordaren_2023") Then
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Cp2")), "", datoReader("Cp2"))
                direccion = IIf(IsDBNull(datoReader("Direccion2")), "", datoReader("Direccion2"))
                esExtranjero = IIf(IsDBNull(datoReader("extranjero")), False, datoReader("extranjero"))
                codPais = IIf(IsDBNull(datoReader("codPais")), "", datoReader("codPais"))
            Else
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                apellidos = IIf(IsDBNull(datoReader("Apellidos")), "", datoReader("Apellidos"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Cp")), "", datoReader("Cp"))
                direccion = IIf(IsDBNull(datoReader("Direccion")), "", datoReader("Direccion"))
                esExtranjero = IIf(IsDBNull(datoReader("extranjero")), False, datoReader("extranjero"))
                codPais = IIf(IsDBNull(datoReader("codPais")), "", datoReader("codPais"))
            End If
        End If
        datoReader.Close()
        Return nif
    End Function

    ''' <summary>
    ''' Reads the same columns, but keeps extranjero and codPais local and returns the NIF column
    ''' only when the checks below accept the DNI column; otherwise it returns "".
    ''' </summary>
    Public Function ObtenerDatosTicketBaiClienteXCodigo(ByVal bd As ConexionNet, codigo As Long, ByRef apellidos As String, ByRef dni As String, ByRef cp As String, ByRef direccion As String) As String
        Dim nombreBD As String = obtenerNombreBD(bd._conexion)
        nombreBD = nombreBD.ToLower
        Dim extranjero As Boolean = False
        Dim codPais As String = ""
        Dim nif As String = ""
        ' If no row matches, dni keeps the caller's value, and the checks below run on that value.
        Dim datoReader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM Clientes WHERE Clientes.codigo=" & codigo)
        If datoReader.Read Then
            If nombreBD.Contains("gelion") Or nombreBD.Contains("gelion2") Or nombreBD.Contains("gelion5") Then
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                apellidos = IIf(IsDBNull(datoReader("Apellidos")), "", datoReader("Apellidos"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Codigo_Postal")), "", datoReader("Codigo_Postal"))
                direccion = IIf(IsDBNull(datoReader("Direccion")), "", datoReader("Direccion"))
            ElseIf nombreBD.Contains("gesroja") Or nombreBD.Contains("lordaren_2023") Then
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Cp2")), "", datoReader("Cp2"))
                direccion = IIf(IsDBNull(datoReader("Direccion2")), "", datoReader("Direccion2"))
                extranjero = IIf(IsDBNull(datoReader("extranjero")), False, datoReader("extranjero"))
                codPais = IIf(IsDBNull(datoReader("codPais")), "", datoReader("codPais"))
            Else
                nif = IIf(IsDBNull(datoReader("NIF")), "", datoReader("NIF"))
                apellidos = IIf(IsDBNull(datoReader("Apellidos")), "", datoReader("Apellidos"))
                dni = IIf(IsDBNull(datoReader("DNI")), "", datoReader("DNI"))
                cp = IIf(IsDBNull(datoReader("Cp")), "", datoReader("Cp"))
                direccion = IIf(IsDBNull(datoReader("Direccion")), "", datoReader("Direccion"))
                extranjero = IIf(IsDBNull(datoReader("extranjero")), False, datoReader("extranjero"))
                codPais = IIf(IsDBNull(datoReader("codPais")), "", datoReader("codPais"))
            End If
        End If
        datoReader.Close()
        ' Without a DNI there is nothing to validate, so no NIF is returned.
        If (dni.Length = 0) Then
            nif = ""
            Return nif
        End If

        ' Keeps the read NIF because nif is cleared between the checks below and restored when one
        ' of them passes.
        Dim slashInversa As String = nif
        ' Any uppercase X, Y or Z anywhere in the identity number clears the tax number unless the
        ' identity number is a valid NIE or NIF (a NIF's check letter can be X, Y or Z), even for
        ' foreign customers. The test is case-sensitive, so a lowercase letter does not match.
        If (dni.Contains("X") Or dni.Contains("Y") Or dni.Contains("Z")) AndAlso Not Verificar_NIE(dni) AndAlso Not Verificar_NIF(dni) Then
            nif = ""
            Return nif
        End If

        ' The gelion layout never reads extranjero, so those customers always take this branch.
        If Not extranjero Then
            ' A DNI accepted by ValidarCIF returns the NIF immediately, before the NIF and NIE
            ' checks run.
            Dim nifvalidoCif As Boolean = ComprobacionQR.CalculosCIFDNI.ValidarCIF(dni)
            If nifvalidoCif = True Then
                Return nif
            End If

            nif = ""
            ' For example, dni "12345678Z" passes here and the saved NIF is returned.
            Dim nifvalido As Boolean = Verificar_NIF(dni)
            If nifvalido = True Then
                nif = slashInversa
                Return nif
            End If

            nif = ""
            Dim nievalido As Boolean = Verificar_NIE(dni)
            If nievalido = True Then
                nif = slashInversa
                Return nif
            End If

            ' Reached only when none of the three checks accepted the DNI.
            nif = ""

        Else
            ' Foreign customers keep the NIF only with a country code of one or two characters.
            ' For example, "FR" keeps it, while "" or "FRA" clears it.
            If codPais.Length = 0 Then
                nif = ""
            End If
            If codPais.Length > 2 Then
                nif = ""
            End If

        End If
        Return nif
    End Function

    ''' <summary>
    ''' Uses the data source file name up to its first dot; for example, a source ending in
    ''' "tienda.mdb" gives "tienda". SQL Server connections use the catalog name instead. Server
    ''' strings containing "srvcentral" force "gelion2" and set Principal.bdGarravio. The result is
    ''' uppercased.
    ''' </summary>
    Public Function obtenerNombreBD(ByVal con As OleDbConnection) As String
        Dim vNombreBD As String = ""
        ' Splitting the file name at the first dot drops the extension. This name is kept for
        ' every connection that is not SQL Server.
        vNombreBD = Split(Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("sqlserver") Or LCase(con.ConnectionString).Contains("sql server") Then
            vNombreBD = con.Database
            If LCase(con.ConnectionString).Contains("srvcentral") Or LCase(con.ConnectionString).Contains("srvcentral1") Then
                Principal.bdGarravio = True
                vNombreBD = "gelion2"
            End If
        End If
        obtenerNombreBD = UCase(vNombreBD)
    End Function

    ''' <summary>
    ''' Keeps only the digits and appends the letter chosen by the number modulo 23, so " 1234-5678
    ''' " gives "12345678Z". The digit string must fit an Integer; Verificar_NIF passes at most 8
    ''' digits.
    ''' </summary>
    Private Function CalcularLetraNIF(ByVal numero As String) As String
        Dim suma, cociente, resto, valor As Integer
        Dim soloDigitos As New StringBuilder
        numero = Trim(numero)
        If Len(numero) = 0 Then
            Return ""
        End If
        For i As Integer = 0 To numero.Length - 1
            If "0123456789".IndexOf(numero(i)) > -1 Then
                soloDigitos.Append(numero(i))
            End If
        Next
        numero = soloDigitos.ToString
        suma = 0
        valor = CInt(Val(numero))
        ' Sums the number's base-24 digits. Since 24 leaves remainder 1 when divided by 23, the
        ' sum has the same remainder modulo 23 as the number. For example, 100 has digits 4 and 4,
        ' giving a sum of 8, and 100 mod 23 is also 8.
        Do
            cociente = CInt(Int(valor / 24))
            resto = valor - 24 * cociente
            suma = suma + resto
            valor = cociente
        Loop While cociente <> 0
        cociente = CInt(Int(suma / 23))
        resto = suma - 23 * cociente
        ' 12345678 mod 23 = 14, so character 15 of the table, "Z", is appended.
        Return numero & Mid("TRWAGMYFPDXBNJZSQVHLCKE", resto + 1, 1)
    End Function

    ''' <summary>
    ''' Accepts 7 or 8 leading characters followed by one letter. Case is ignored because the value
    ''' is uppercased first.
    ''' </summary>
    Public Function Verificar_NIF(ByVal valor As String) As Boolean
        If valor.Length > 9 Then
            Return False
        End If
        valor = valor.ToUpper
        Dim numero As String = valor.Substring(0, valor.Length - 1)
        ' IsNumeric also admits signs, spaces or a decimal point. CalcularLetraNIF strips those,
        ' so the rebuilt string then differs from valor and the comparison below rejects it.
        If numero.Length >= 7 AndAlso IsNumeric(numero) Then
            numero = CalcularLetraNIF(numero)
        Else
            Return False
        End If
        ' The whole string must equal the digits plus the computed letter. For example,
        ' "12345678z" becomes "12345678Z" and passes, while "12345678A" fails.
        If valor <> numero Then
            Return False
        End If
        Return True
    End Function

End Module
