' Provides the checks that decide which notices to show and the data behind them, each reading
' configuration or invoice tables through ConexionNet. Most checks run a fixed query, look only at
' the first returned row, close the reader and return a flag or value, with no state kept between
' calls. The installation number is the one routine that writes: it reads the stored value and,
' when there is none, generates and inserts one so later calls find it. Certificate expiry is read
' from a file beside the executable, and the 15-day check builds on that date.
Partial Public Module FuncionesComunes


    ' Funcion que obtiene el numero de instalacion
    Public Function ObtenerNumeroInstalacion(bd As ConexionNet, nombreSistema As String, version As String) As String
        ' La obtenemos desde la tabla timagenparametros, donde queda registrado el ultimo
        ' numero de instalacion
        Dim numeroInstalacion As String = ""
        Dim consulta As String = "SELECT * FROM timagenparametros"

        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' Rows are read until one has a value. If none does, a new number is produced, which is
        ' stored so that later calls return it instead of generating another.
        While numeroInstalacion = "" AndAlso dr.Read
            numeroInstalacion = dr("ultimonumeroinstalacion").ToString.Trim
        End While
        dr.Close()

        If numeroInstalacion = "" Then
            ' Generamos un nuevo numero de instalacion
            Dim fechaHoraActual As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            Dim generador As New Random()
            ' Random.Next excludes its upper bound, so the suffix is a four-digit value from 1000
            ' to 9998.
            Dim ultimoNumeroInstalacion As String = generador.Next(1000, 9999).ToString()
            ' Takes up to four characters: "Caja" becomes "CAJA", a two-letter name stays two
            ' letters, and an empty name gives an empty prefix.
            Dim nombre As String = nombreSistema.ToUpper().Substring(0, Math.Min(4, nombreSistema.Length))
            ' Example: name "Caja", version "2.1.3" and suffix 4821 produce "CAJA - 213 - <date
            ' and time> - 4821", with the date and time in the yyyy-MM-dd HH:mm:ss form built
            ' above.
            Dim versionSinPuntos As String = version.Replace(".", "")

            ' Generamos un numero de instalacion compuesto por: nombre (4 primeras letras), version (sin puntos), fecha, hora y un random.
            numeroInstalacion = nombre & " - " & versionSinPuntos & " - " & fechaHoraActual & " - " & ultimoNumeroInstalacion
            ' Insertamos el numero de instalacion generado en la tabla timagenparametros
            Dim sentencia As String = "INSERT INTO timagenparametros (ultimonumeroinstalacion) VALUES ('" & numeroInstalacion.Replace("'", "''") & "')"

            ' Doubling single quotes keeps the value a valid SQL string literal; the inserted row
            ' is what the next call's read loop returns.
            bd.GrabacionBD(sentencia)
        End If
        Return numeroInstalacion
    End Function

    ''' <summary>
    ''' Returns the certificate's NotAfter; on any load failure, such as a missing file or wrong
    ''' password, it shows an error box and falls through to the fixed DateTime(1900, 1, 1).
    ''' </summary>
    Public Function ObtenerFechaCaducidadCertificado(certPath As String, clave As String) As Date
        Dim cert As System.Security.Cryptography.X509Certificates.X509Certificate2 = Nothing
        Try
            ' The path is joined to the executable's folder, so certPath is taken as relative to
            ' it.
            cert = New System.Security.Cryptography.X509Certificates.X509Certificate2(Application.StartupPath & "/" & certPath, clave)
            Return cert.NotAfter
        Catch ex As Exception
            MsgBox("Fallo al revisar la fecha de caducidad del certificado: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Reset releases the certificate's resources on both paths; on success NotAfter was
            ' already captured by the Return inside Try.
            If cert IsNot Nothing Then cert.Reset()
        End Try
        Return New DateTime(1900, 1, 1)
    End Function

    ' Funcion que comprueba si el certificado tiene 15 dias o menos de validez
    Public Function CetificadoVaACaducarEn15Dias(certPath As String, clave As String) As Boolean
        Dim fechaCaducidad As Date = ObtenerFechaCaducidadCertificado(certPath, clave)
        Dim fechaActual As Date = Date.Now
        ' TimeSpan.Days truncates toward zero: 15 days 23 hours counts as 15 and gives True, while
        ' 16 days 2 hours counts as 16 and gives False. An expired certificate gives a negative
        ' count, and so does the 1900 fallback, so a failed read also gives True.
        Dim diferenciaDias As Integer = (fechaCaducidad - fechaActual).Days

        If diferenciaDias <= 15 Then
            Return True
        End If
        Return False
    End Function

    ' Funcion que indica si hay que mostrar el aviso sobre pais propio sin configurar
    Public Function MostrarAvisoPais(bd As ConexionNet) As Boolean
        Dim avisoPais As Boolean = False
        Dim consulta As String

        ' Only whether such a row exists matters; the notice is shown when no parameter row has a
        ' country code.
        consulta = "SELECT * FROM tfacturacion_parametros where pais_codigo is not null"
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            avisoPais = False
        Else
            avisoPais = True
        End If
        dr.Close()

        Return avisoPais
    End Function

    Public Function MostrarAvisoImpuestos(bd As ConexionNet) As Boolean
        Dim avisoImpuestos As Boolean = False
        Dim consulta As String

        ' If no row has a country code the function keeps its initial False.
        consulta = "SELECT * FROM tfacturacion_parametros where pais_codigo is not null"
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            ' A null, or any value other than the fixed literal after trimming and lowercasing,
            ' shows the notice; only that literal suppresses it.
            If Not IsDBNull(dr("ultimonumeroinstalacion")) Then
                If dr("ultimonumeroinstalacion").ToString.Trim.ToLower = "contoso" Then
                    avisoImpuestos = False
                Else
                    avisoImpuestos = True
                End If
            Else
                avisoImpuestos = True
            End If
        Else

        End If
        dr.Close()

        Return avisoImpuestos
    End Function

    Public Function MostrarAvisoOnline(bd As ConexionNet) As Boolean
        Dim avisoOnline As Boolean = False
        Dim consulta As String

        ' True only when no tsistemas row has modo_ejecucion_online set.
        consulta = "SELECT * FROM tsistemas where modo_ejecucion_online is not null"
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            avisoOnline = False
        Else
            avisoOnline = True
        End If
        dr.Close()

        Return avisoOnline
    End Function

    Public Function VeriFactuModoOnline(bd As ConexionNet) As Boolean
        ' Starting at True means that with no matching row online mode is assumed; only a first
        ' row whose ultimonumeroinstalacion equals the fixed literal turns it False.
        Dim resultado As Boolean = True
        Dim consulta = "SELECT * FROM tsistemas where modo_ejecucion_online is not null"
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            If Not IsDBNull(dr("ultimonumeroinstalacion")) Then
                If dr("ultimonumeroinstalacion").ToString.Trim.ToLower = "contoso" Then
                    resultado = False
                Else
                    resultado = True
                End If
            Else
                resultado = True
            End If
        Else

        End If
        dr.Close()

        Return resultado
    End Function

    Public Function ExisteAlgunaFacturaEnviadaEsteAnio(bd As ConexionNet) As Boolean
        ' Each row with an invoice number is tested against the current year through either of two
        ' text date columns, each stored in its own format.
        Dim consulta As String = "select * from tfpagocab where FPAGOCAB_FACT_NUM IS NOT NULL AND FPAGOCAB_FACT_NUM <> ''"
        Dim dt As DataTable = bd.ConsultaBD_DataTable(consulta)
        Dim anioActual As Integer = DateTime.Now.Year

        For Each dr As DataRow In dt.Rows
            ' Verificar FPAGOCAB_FECHA
            If Not IsDBNull(dr("FPAGOCAB_FECHA")) Then
                Dim fechaTexto As String = CType(dr("FPAGOCAB_FECHA"), String).Trim()
                Dim fecha As Date
                ' Text not matching dd/MM/yyyy exactly is skipped instead of raising, and the
                ' second column is still tried.
                If Date.TryParseExact(fechaTexto, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, fecha) Then
                    If fecha.Year = anioActual Then
                        Return True
                    End If
                End If
            End If

            ' Verificar BFPAGOCAB_FECHAALTA1
            If Not IsDBNull(dr("BFPAGOCAB_FECHAALTA1")) Then
                Dim fechaTexto As String = CType(dr("BFPAGOCAB_FECHAALTA1"), String).Trim()
                Dim fecha As Date
                ' This column is expected as an eight-digit year-month-day string with no
                ' separators.
                If Date.TryParseExact(fechaTexto, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, fecha) Then
                    If fecha.Year = anioActual Then
                        Return True
                    End If
                End If
            End If
        Next

        ' Reached when no row has a parsable date in the current year, including when the query
        ' returns no rows.
        Return False
    End Function

    Public Function ObtenerPrecioVeriFactu(bd As ConexionNet) As Double
        Dim precio As Double = 0.0
        ' Only the first matching row is read; the price stays 0 when that row is missing or
        ' preciohora is null.
        Dim consulta As String = "select * from tprecios where idprecio = 'VeriFactu'"
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            If Not IsDBNull(dr("preciohora")) Then
                ' The column value reaches the Double through implicit conversion.
                precio = dr("preciohora")
            End If
        Else

        End If
        dr.Close()
        Return precio
    End Function

    Public Function TieneActivadoConsentimientoVeriFactu(bd As ConexionNet) As Boolean
        Dim existe As Boolean = False
        ' True when tfactu_consentimiento holds at least one row; its contents are not inspected.
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader("select * from tfactu_consentimiento")
        If dr.Read Then
            existe = True
        Else
            existe = False
        End If
        dr.Close()
        Return existe
    End Function

    Public Function ExisteConsentimientoVeriFactu(bd As ConexionNet) As Boolean
        Dim existe As Boolean = False
        ' Same query and outcome as TieneActivadoConsentimientoVeriFactu: any row means consent
        ' exists.
        Dim dr As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader("select * from tfactu_consentimiento")
        If dr.Read Then
            existe = True
        End If
        dr.Close()
        Return existe
    End Function
End Module
