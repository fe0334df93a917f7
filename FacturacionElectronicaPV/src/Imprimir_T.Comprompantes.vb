' Builds the footer text of a printed sale receipt as one string, reading the sale, its payment
' rows and configured extra-data lines from the database through oBD. Each printed line is padded
' or centred to Numero_Columnas and ends with the same Chr(27)+Chr(74)+Chr(140) sequence. The sale
' header row read first supplies Dto, RestaDto and the Cortesia/DtoEC amounts that later sections
' compare against the entered amount. When paraCorte is set, the source table switches to
' VentasCorteCaja and the entered-amount, tax-breakdown and multi-row extra-data sections are left
' out. Helpers such as line80, CrearSubLinea, CentrarTexto and Traduccirtextambcirftc_idioma
' produce the separator, column and translated pieces.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports ComunicacionProsegur.AutorizacionBase
Imports System.Math
Partial Public Class Imprimir_T
    ''' <summary>
    ''' Returns the footer for IdVenta; a negative IdVenta prints a fixed notice instead of sale
    ''' data. intDP is the decimal count for every FormatNumber and Round call. Observaciones, when
    ''' not empty, must be numeric because it goes through CDbl, which throws otherwise. Except for
    ''' the VentasFormasPago query, each database reader opened here is closed before the next query
    ''' reuses Tabla.
    ''' </summary>
    Private Function Comprompantes(Numero_Columnas As Integer, IdVenta As Integer, intDP As Integer, paraCorte As Boolean, boquitas As Boolean, Optional Observaciones As String = "", Optional datosAgregados As String = "") As String
        Dim Resultado As String = ""
        Dim Tabla As DataTableReader
        ' Dto, RestaDto, Cortesia and DtoEC keep these defaults when the sale row is missing, so
        ' later sections still run with 0 and True.
        Dim Dto As Double = 0
        Dim RestaDto As Boolean = True
        Dim Cortesia As Double = 0
        Dim DtoEC As Double = 0
        ' The output always starts with a separator line, whatever the IdVenta value.
        Resultado += line80(Numero_Columnas) + Chr(27) + Chr(74) + Chr(140)
        Dim Sql As String

        If IdVenta > -1 Then
            Dim tipoComprobante = "Ventas"
            ' Corte (cash-cut) receipts read the same columns from VentasCorteCaja instead of
            ' Ventas.
            If paraCorte Then tipoComprobante = "VentasCorteCaja"
            ' IdVenta is an Integer, so the concatenated condition holds only digits and an
            ' optional minus sign.
            Tabla = oBD.ConsultaBD_DataTableReader("Select Dto, RestaDto,Cortesia,DtoEC,Estado from " & tipoComprobante & " where IdVenta=" & CStr(IdVenta))
            ' With no matching row nothing from the sale is printed and the defaults above remain.
            If Tabla.Read Then
                Dto = CDbl(Tabla("Dto"))
                RestaDto = Tabla("RestaDto")
                If Not IsDBNull(Tabla("Cortesia")) Then
                    If Tabla("Cortesia") > 0 Then
                        Dim strCortesia As String = FormatNumber(Tabla("Cortesia"), intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        Dim stringEspac As String = ""
                        ' Left-pads with spaces to right-align the amount. With 40 columns and a
                        ' 6-character amount, 34 spaces are added. An amount wider than the line
                        ' gets no padding.
                        While stringEspac.Length < Numero_Columnas - strCortesia.Length
                            stringEspac = stringEspac + " "
                        End While
                        Resultado += stringEspac + strCortesia + Chr(27) + Chr(74) + Chr(140)
                    End If
                End If
                If Not IsDBNull(Tabla("DtoEC")) Then
                    If Tabla("DtoEC") > 0 Then
                        Dim strDtoEC As String = FormatNumber(Tabla("DtoEC"), intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        Dim stringEspac As String = ""
                        While stringEspac.Length < Numero_Columnas - strDtoEC.Length
                            stringEspac = stringEspac + " "
                        End While
                        Resultado += stringEspac + strDtoEC + Chr(27) + Chr(74) + Chr(140)
                    End If
                End If
                Dim Subtotal As String = FormatNumber(Tabla("Dto"), intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                If paraCorte Then Subtotal = "Subtotal->" + Subtotal
                ' Numero_Columnas / 2 is floating division, and the label is 21 characters. With
                ' 40 columns the limit is -1, so no padding happens here. With 56 columns,
                ' "150.00" becomes " 150.00" (7 characters) before the label is prepended.
                While Subtotal.Length < Numero_Columnas / 2 - "Desglose por facturar".Length
                    Subtotal = " " + Subtotal
                End While
                Subtotal = "Desglose por facturar" + Subtotal
                ' A second pad right-aligns the whole labelled line. In the 40-column case, label
                ' plus "150.00" is 27 characters, so 13 spaces are added in front.
                While Subtotal.Length < Numero_Columnas
                    Subtotal = " " + Subtotal
                End While
                Resultado += Subtotal + Chr(27) + Chr(74) + Chr(140)
                ' Payment rows are listed only for sales whose Estado is 3 or -2.
                If Tabla("Estado") = 3 Or Tabla("Estado") = -2 Then
                    Dim oTablaPagos As DataTableReader = oBD.ConsultaBD_DataTableReader("Select Total,Pago FROM dbo.VentasFormasPago Where IdVenta=" + CStr(IdVenta))
                    While oTablaPagos.Read
                        Dim dblTotalPago As Double = oTablaPagos("Total")
                        ' The trailing space keeps the payment name apart from the amount when no
                        ' padding is needed.
                        Dim strPagoProc As String = oTablaPagos("Pago") & " "
                        Dim strTotalPago As String = FormatNumber(dblTotalPago, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        ' Same two-step alignment as the subtotal: the amount is padded against
                        ' half the width minus the name, then the line is right-aligned to the
                        ' full width.
                        While strTotalPago.Length < Numero_Columnas / 2 - strPagoProc.Length
                            strTotalPago = " " + strTotalPago
                        End While
                        strTotalPago = strPagoProc + strTotalPago
                        While strTotalPago.Length < Numero_Columnas
                            strTotalPago = " " + strTotalPago
                        End While
                        Resultado += strTotalPago + Chr(27) + Chr(74) + Chr(140)
                    End While
                    oTablaPagos.Close()
                End If

                ' Only plain sales (never corte) can set the Cortesia and DtoEC locals. Any
                ' exception while reading them is swallowed, leaving them at 0.
                If LCase(tipoComprobante) = "ventas" Then
                    Try
                        If Not IsDBNull(Tabla("")) Then
                            If Tabla("Estado") > -1 And Tabla("") > 0 Then Cortesia = CDbl(Tabla(""))
                        End If
                        Dim DtoECVenta As Double = 0
                        If Not IsDBNull(Tabla("")) Then
                            DtoECVenta = CDbl(Tabla(""))
                            If Tabla("Estado") > -1 And DtoECVenta > 0 Then DtoEC = DtoECVenta
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            Tabla.Close()
        Else
            ' Without a sale id, this notice takes the place of the subtotal line and uses the
            ' same alignment.
            Dim strLineaIdVenta As String = "IdVenta<0, no es posible obtener el pié para el corte de caja."
            While strLineaIdVenta.Length < Numero_Columnas / 2 - "Desglose por facturar".Length
                strLineaIdVenta = " " + strLineaIdVenta
            End While
            strLineaIdVenta = "Desglose por facturar" + strLineaIdVenta
            While strLineaIdVenta.Length < Numero_Columnas
                strLineaIdVenta = " " + strLineaIdVenta
            End While
            Resultado += strLineaIdVenta + Chr(27) + Chr(74) + Chr(140)
        End If

        If Not paraCorte Then
            If Observaciones.Length > 0 Then
                ' Holds the amount entered at the till. Cortesia and DtoEC are added to it below
                ' before it is compared with Dto.
                Dim ImporteEntregado As Double = CDbl(Observaciones)
                ' The entered amount is printed as-is only when neither Cortesia nor DtoEC
                ' applies.
                If Cortesia = 0 And DtoEC = 0 Then
                    Dim strObservaciones As String = Observaciones
                    While strObservaciones.Length < Numero_Columnas / 2 - "".Length
                        strObservaciones = " " + strObservaciones
                    End While
                    strObservaciones = "" + strObservaciones
                    While strObservaciones.Length < Numero_Columnas
                        strObservaciones = " " + strObservaciones
                    End While
                    Resultado += strObservaciones + Chr(27) + Chr(74) + Chr(140)
                End If
                If Cortesia > 0 Then
                    Dim dblCortesia As Double = Cortesia
                    Dim strEtiquetaCortesia As String = ""
                    Dim strCortesia As String = FormatNumber(dblCortesia, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    While strCortesia.Length < Numero_Columnas / 2 - strEtiquetaCortesia.Length
                        strCortesia = " " + strCortesia
                    End While
                    strCortesia = strEtiquetaCortesia + strCortesia
                    While strCortesia.Length < Numero_Columnas
                        strCortesia = " " + strCortesia
                    End While
                    Resultado += strCortesia + Chr(27) + Chr(74) + Chr(140)
                    ' Cortesia counts toward the amount covered.
                    ImporteEntregado += Cortesia
                End If
                If DtoEC > 0 Then
                    Dim dblDtoEC As Double = DtoEC
                    Dim strEtiquetaDtoEC As String = ""
                    Dim strDtoEC As String = FormatNumber(dblDtoEC, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    While strDtoEC.Length < Numero_Columnas / 2 - strEtiquetaDtoEC.Length
                        strDtoEC = " " + strDtoEC
                    End While
                    strDtoEC = strEtiquetaDtoEC + strDtoEC
                    While strDtoEC.Length < Numero_Columnas
                        strDtoEC = " " + strDtoEC
                    End While
                    Resultado += strDtoEC + Chr(27) + Chr(74) + Chr(140)
                    ' DtoEC also counts toward the amount covered. For example, Dto 100,
                    ' Observaciones "80" and Cortesia 10 give 90.
                    ImporteEntregado += DtoEC
                End If
                Dim strDatosAgregados As String = datosAgregados
                While strDatosAgregados.Length < Numero_Columnas / 2 - "".Length
                    strDatosAgregados = " " + strDatosAgregados
                End While
                ' A prefix is added only when Dto is greater than the accumulated amount, as in
                ' the 100 versus 90 case.
                If Dto > ImporteEntregado Then strDatosAgregados = "" + strDatosAgregados
                While strDatosAgregados.Length < Numero_Columnas
                    strDatosAgregados = " " + strDatosAgregados
                End While
                ' The datosAgregados line is emitted even when datosAgregados is empty, producing
                ' a blank right-aligned line.
                Resultado += strDatosAgregados + Chr(27) + Chr(74) + Chr(140)
            End If
            Resultado += line80(Numero_Columnas) + Chr(27) + Chr(74) + Chr(140)
            ' Starts the tax breakdown with a heading row built by CrearSubLinea from
            ' TituloDesglose. Each row found below is added after a line terminator.
            Dim ssplOutput As String = CrearSubLinea("" + TituloDesglose(), "", "", Numero_Columnas)
            Sql = ""
            Sql = "" + CStr(IdVenta) + ""
            Tabla = oBD.ConsultaBD_DataTableReader(Sql)
            While Tabla.Read
                Dim ImporteSinIVA As Double = Tabla("ImporteSinIVA")
                ' Rounds away from zero, so with intDP 0 a value of 2.5 becomes 3 rather than the
                ' banker's 2.
                ImporteSinIVA = Round(ImporteSinIVA, intDP, MidpointRounding.AwayFromZero)
                Dim BaseImponible As Double = CDbl(Tabla("Dto") - ImporteSinIVA)
                ' When RestaDto is False, the base is the full Dto of the row instead of Dto minus
                ' ImporteSinIVA.
                If Not RestaDto Then BaseImponible = CDbl(Tabla("Dto"))
                ' The base is rounded after the subtraction, so both printed columns carry exactly
                ' intDP decimals.
                BaseImponible = Round(BaseImponible, intDP, MidpointRounding.AwayFromZero)
                ssplOutput += Chr(27) + Chr(74) + Chr(140) + CrearSubLinea(CStr(Tabla("") & "% "), FormatNumber(BaseImponible, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(ImporteSinIVA, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), Numero_Columnas)
            End While
            Tabla.Close()
            Resultado += ssplOutput
            Dim ssplOutputDescuentos As String = ""
            Sql = "" + CStr(IdVenta) + ""
            Tabla = oBD.ConsultaBD_DataTableReader(Sql)
            While Tabla.Read
                If Not IsDBNull(Tabla("")) Then
                    If Tabla("").ToString.Length > 0 And Tabla("") <> "" Then
                        Dim ImporteSinIVA As Double = CDbl(Tabla("ImporteSinIVA"))
                        ImporteSinIVA = Round(ImporteSinIVA, intDP, MidpointRounding.AwayFromZero)
                        ' Unlike the breakdown loop above, RestaDto is not consulted here, so the
                        ' base is always Dto minus the rounded ImporteSinIVA.
                        Dim BaseImponible As Double = CDbl(Tabla("Dto") - ImporteSinIVA)
                        BaseImponible = Round(BaseImponible, intDP, MidpointRounding.AwayFromZero)
                        ssplOutputDescuentos += Chr(27) + Chr(74) + Chr(140) + CrearSubLinea(CStr(Tabla("") & "% "), FormatNumber(BaseImponible, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(ImporteSinIVA, intDP, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), Numero_Columnas)
                    End If
                End If
            End While
            Tabla.Close()
            ' The terminator is appended even when no discount rows matched, which yields one
            ' empty line.
            Resultado += ssplOutputDescuentos + Chr(27) + Chr(74) + Chr(140)
            Resultado += line80(Numero_Columnas) + Chr(27) + Chr(74) + Chr(140)
        End If
        '------------------------------Datos agregados.
        Dim strPieDescuentos As String = ""
        ' Each of the five fixed codes is looked up in the same way. Only the first row is used,
        ' it is passed through Traduccirtextambcirftc_idioma with the sale context, and the result
        ' is centred.
        Tabla = oBD.ConsultaBD_DataTableReader("SELECT Cadena FROM FacturacionElectronicaPV.dbo.Comprobantes_LineasDatosAdicionales WHERE Cadena ='DTOS01'")
        If Tabla.Read Then
            If Not IsDBNull(Tabla("Cadena")) Then
                strPieDescuentos = Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End If
        End If
        Tabla.Close()
        ' A missing code or a null Cadena still produces a centred empty line, so the footer
        ' always has these five lines.
        strPieDescuentos = CentrarTexto(strPieDescuentos, Numero_Columnas)
        Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        strPieDescuentos = ""
        Tabla = oBD.ConsultaBD_DataTableReader("SELECT Cadena FROM FacturacionElectronicaPV.dbo.Comprobantes_LineasDatosAdicionales WHERE Cadena ='PTOS01'")
        If Tabla.Read Then
            If Not IsDBNull(Tabla("Cadena")) Then
                strPieDescuentos = Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End If
        End If
        Tabla.Close()
        strPieDescuentos = CentrarTexto(strPieDescuentos, Numero_Columnas)
        Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        strPieDescuentos = ""
        Tabla = oBD.ConsultaBD_DataTableReader("SELECT Cadena FROM FacturacionElectronicaPV.dbo.Comprobantes_LineasDatosAdicionales WHERE Cadena ='PROMO01'")
        If Tabla.Read Then
            If Not IsDBNull(Tabla("Cadena")) Then
                strPieDescuentos = Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End If
        End If
        Tabla.Close()
        strPieDescuentos = CentrarTexto(strPieDescuentos, Numero_Columnas)
        Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        strPieDescuentos = ""
        Tabla = oBD.ConsultaBD_DataTableReader("SELECT Cadena FROM FacturacionElectronicaPV.dbo.Comprobantes_LineasDatosAdicionales WHERE Cadena ='TDDTC00'")
        If Tabla.Read Then
            If Not IsDBNull(Tabla("Cadena")) Then
                strPieDescuentos = Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End If
        End If
        Tabla.Close()
        strPieDescuentos = CentrarTexto(strPieDescuentos, Numero_Columnas)
        Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        strPieDescuentos = ""
        Tabla = oBD.ConsultaBD_DataTableReader("SELECT Cadena FROM FacturacionElectronicaPV.dbo.Comprobantes_LineasDatosAdicionales WHERE Cadena ='MDPAI00'")
        If Tabla.Read Then
            If Not IsDBNull(Tabla("Cadena")) Then
                strPieDescuentos = Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End If
        End If
        Tabla.Close()
        strPieDescuentos = CentrarTexto(strPieDescuentos, Numero_Columnas)
        Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        ' For non-corte receipts, every row of this query is translated and concatenated onto a
        ' single output line without centring.
        If Not paraCorte Then
            strPieDescuentos = ""
            Tabla = oBD.ConsultaBD_DataTableReader("")
            While Tabla.Read
                If Not IsDBNull(Tabla("Cadena")) Then strPieDescuentos += Traduccirtextambcirftc_idioma(CStr(Tabla("Cadena")), IdVenta, intDP, paraCorte, boquitas, False)
            End While
            Tabla.Close()
            Resultado += strPieDescuentos + Chr(27) + Chr(74) + Chr(140)
        End If
        '--------------------------------------------------
        Dim LineasDatosAdicionales As Integer = 0
        ' One extra line terminator is added per count from CalcularNumDatosAdicionales. A count
        ' of 0 or less adds nothing.
        LineasDatosAdicionales = CalcularNumDatosAdicionales()
        For i = 1 To LineasDatosAdicionales
            Resultado += Chr(27) + Chr(74) + Chr(140)
        Next
        Return Resultado
    End Function
End Class
