' Builds the customer block of a printed VF document as one text string of fixed-width lines.
' DatosClienteVF reads the customer row through the shared ConBD connection and emits one line per
' customer field. When an Identificador is given, it then looks up a validity date and period
' values in a second query. Those values feed a merchant-code line, an authorization line and,
' only when the second query flags a period, four bank lines. Line shaping is done by
' LTCaracteresN, VF_Fijo and ModificacionBANCO1.
Partial Public Class ImprimirVF_F

    ''' <summary>
    ''' Connection wrapper used for both queries. It must be assigned before DatosClienteVF runs,
    ''' because the method calls it without a check.
    ''' </summary>
    Dim ConBD As ConexionNet

    ''' <summary>
    ''' Returns the assembled block, or an empty string when the customer query yields no row. Only
    ''' the first row of each query is read.
    ''' </summary>
    Private Function DatosClienteVF(ByVal LongitudLinea As Integer, ByVal Identificador As Long, ByVal Lote As Integer, ByVal TipoVF As String) As String
        Dim Datos As String = ""
        Dim DTR As DataTableReader

        DTR = ConBD.ConsultaBD_DataTableReader(My.Resources.Recursos_Imprimir.VF_DatosClienteVF)

        If DTR.Read Then
            ' The simplified-text flag applies only to the eight customer lines; every later line
            ' passes False.
            Dim ModoTexto As Boolean = DTR("TextoSimplificado")

            ' A DBNull field is passed to LTCaracteresN as an empty string, so each of the eight
            ' fields still gets its own call in fixed order.
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteNombre")), "", DTR("ClienteNombre")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteDireccion")), "", DTR("ClienteDireccion")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteLocalidad")), "", DTR("ClienteLocalidad")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteProvincia")), "", DTR("ClienteProvincia")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteCodigoPostal")), "", DTR("ClienteCodigoPostal")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteCUITCUILCUIT")), "", DTR("ClienteCUITCUILCUIT")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteCondiciónIVA")), "", DTR("ClienteCondiciónIVA")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)
            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("ClienteTelefono")), "", DTR("ClienteTelefono")), LongitudLinea, ModoTexto, HorizontalAlignment.Left)

            ' CR separates the customer fields from the document data that follows.
            Datos = Datos & ASCII.CR

            ' These defaults stand when Identificador is zero or negative, or when the date query
            ' returns no row: today's date and "/" placeholders.
            Dim strFechaVig As String = Format(Now, "dd/MM/yyyy")

            Dim StrPeriodoA As String = "/"
            Dim StrPeriodoD As String = "/"
            Dim StrPeriodoH As String = "/"
            Dim StrPeriodoT As String = "/"
            Dim StrPeriodoV As String = "/"
            Dim StrPeriodoC As String = "/"
            ' Set only when the date query reports PeriodoD > 0, and it alone enables the four
            ' bank lines.
            Dim PeriodoASFC As Boolean = False

            If Identificador > 0 Then
                ' Single quotes are doubled so TipoVF can sit inside SQL string literals. The same
                ' escaped value goes between each of the nine resource fragments, and the numeric
                ' Identificador is appended last.
                Dim TipoVFSql As String = Replace(TipoVF, "'", "''")
                Dim Sql As String = My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig1 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig2 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig3 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig4 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig5 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig6 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig7 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig8 & TipoVFSql & My.Resources.Recursos_Imprimir.VF_DatosClienteVF_FechaVig9 & Identificador
                Dim DTR_Fechas As DataTableReader = ConBD.ConsultaBD_DataTableReader(Sql)
                If DTR_Fechas.Read Then
                    strFechaVig = Format(IIf(IsDBNull(DTR_Fechas("FechaVigencia")), "", DTR_Fechas("FechaVigencia")), "dd/MM/yyyy")
                    ' When Adherido is not positive, the "/" default becomes "", so nothing is
                    ' appended to the authorization code.
                    StrPeriodoA = IIf(DTR_Fechas("Adherido") > 0, DTR_Fechas("Adherido2"), "")
                    If DTR_Fechas("PeriodoD") > 0 Then
                        PeriodoASFC = True
                        ' A null PeriodoD2 falls back to a resource text; the other period parts
                        ' fall back to "".
                        StrPeriodoD = IIf(IsDBNull(DTR_Fechas("PeriodoD2")), My.Resources.Recursos_Imprimir.VF_DatosClienteVF_PeriodoD2, DTR_Fechas("PeriodoD2"))
                        StrPeriodoH = IIf(IsDBNull(DTR_Fechas("PeriodoH")), "", DTR_Fechas("PeriodoH"))
                        StrPeriodoT = IIf(IsDBNull(DTR_Fechas("PeriodoT")), "", DTR_Fechas("PeriodoT"))
                        StrPeriodoV = IIf(IsDBNull(DTR_Fechas("PeriodoV")), "", DTR_Fechas("PeriodoV"))
                        StrPeriodoC = IIf(IsDBNull(DTR_Fechas("PeriodoC")), "", DTR_Fechas("PeriodoC"))
                    End If
                End If
                DTR_Fechas.Close()
            End If

            ' The merchant code from the customer row is the default. The three TipoVF cases below
            ' replace it, comparing the lower-cased TipoVF against resource values.
            Dim strCOMOR As String = IIf(IsDBNull(DTR("CodigoComerciante")), "", DTR("CodigoComerciante"))

            If LCase(TipoVF) = My.Resources.Recursos_Imprimir.tV_P_VentaF Then
                strCOMOR = My.Resources.Recursos_Imprimir.VF_DatosClienteVF_StrComOr1
            ElseIf LCase(TipoVF) = My.Resources.Recursos_Imprimir.FACTURA_E_VF Then
                strCOMOR = My.Resources.Recursos_Imprimir.VF_DatosClienteVF_StrComOr2
            ElseIf LCase(TipoVF) = My.Resources.Recursos_Imprimir.tV_VPI_VentaF Then
                ' For this type, the prefix also depends on the validity-date check.
                If UsaPrescripcionImpresaSegunFechaVigencia() Then
                    strCOMOR = My.Resources.Recursos_Imprimir.VF_DatosClienteVF_StrComOr3
                Else
                    strCOMOR = My.Resources.Recursos_Imprimir.VF_LV_CodigoComerciente
                End If
            End If

            ' The prefix and Identificador are joined as text and combined with the validity date
            ' by VF_Fijo.
            Datos = Datos & LTCaracteresN(VF_Fijo(LongitudLinea, strCOMOR & Identificador, strFechaVig), LongitudLinea, False, HorizontalAlignment.Left)

            Datos = Datos & LTCaracteresN(IIf(IsDBNull(DTR("CodigoAutorizacion")), "", DTR("CodigoAutorizacion")) & StrPeriodoA, LongitudLinea, False, HorizontalAlignment.Left)

            If PeriodoASFC Then
                ' Each bank line joins a bank field with a period part and is cut to LongitudLinea
                ' before formatting. For example, with LongitudLinea 40, a 35-character Banco1
                ' plus a 10-character PeriodoD gives 45 characters, and the first 40 are kept.
                Dim TDatos As String = IIf(IsDBNull(DTR("Banco1")), "", DTR("Banco1")) & StrPeriodoD
                If TDatos.Length > LongitudLinea Then
                    TDatos = TDatos.Substring(0, LongitudLinea)
                End If
                Datos = Datos & LTCaracteresN(TDatos, LongitudLinea, False, HorizontalAlignment.Left)
                TDatos = IIf(IsDBNull(DTR("Banco2")), "", DTR("Banco2")) & StrPeriodoH & " " & IIf(IsDBNull(DTR("BancoSucursal")), "", DTR("BancoSucursal")) & StrPeriodoT
                If TDatos.Length > LongitudLinea Then
                    TDatos = TDatos.Substring(0, LongitudLinea)
                End If
                Datos = Datos & LTCaracteresN(TDatos, LongitudLinea, False, HorizontalAlignment.Left)
                TDatos = IIf(IsDBNull(DTR("Banco3")), "", DTR("Banco3")) & StrPeriodoV
                ' The third bank line is shaped by ModificacionBANCO1 instead of a plain cut.
                TDatos = ModificacionBANCO1(LongitudLinea, TDatos)
                Datos = Datos & LTCaracteresN(TDatos, LongitudLinea, False, HorizontalAlignment.Left)
                TDatos = IIf(IsDBNull(DTR("Banco4")), "", DTR("Banco4")) & StrPeriodoC
                If TDatos.Length > LongitudLinea Then
                    TDatos = TDatos.Substring(0, LongitudLinea)
                End If
                Datos = Datos & LTCaracteresN(TDatos, LongitudLinea, False, HorizontalAlignment.Left)
            End If

            ' The customer reader is closed here, after the last of its columns has been read.
            DTR.Close()
        End If

        Return Datos
    End Function
End Class
