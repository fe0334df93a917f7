' Builds the footer of a printed ticket as one string, where every printed line ends with the same
' 50-character marker, RSet(CStr(Chr(2)), 50). For a document id it reads the item rows and the
' document header through conexionDatos, then writes item lines, discounts, subtotal and a
' right-aligned TOTAL. It then adds payment and change lines and a stub section, except for
' vouchers. After that come five legend texts from CatParametros, an optional marketing message
' and trailing blank lines. The total read from the document row is kept for the later change
' calculation, so the document query must run before the payment block.
Imports FacturacionElectronicaPV.ClaseUtilitarios
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Web
Imports System.Security.Cryptography
Imports System.data.SqlClient
Imports System.math
Partial Public Class Imprimir_R
#Disable Warning IDE1006 ' Estilos de nombres: Los elementos de miembro de acceso público no se deberían poner en minúsculas
    ''' <summary>
    ''' Compared without regard to case against "MINIMARKET" to choose the code column header; any
    ''' other value, including Nothing, keeps "Codigo".
    ''' </summary>
    Dim tipoNegocio As String
#Enable Warning IDE1006 ' Estilos de nombres: Los elementos de miembro de acceso público no se deberían poner en minúsculas
    ''' <summary>
    ''' Returns the footer text. An idDocumento of -1 or less prints a TOTAL label with no amount
    ''' and reads no item or document rows. esVale switches the header table to ExVales, prefixes
    ''' the total with "Valor" and drops the payment, stub and marketing sections. An empty pagaCon
    ''' skips the payment lines.
    ''' </summary>
    Private Function GenerarPieTicket(anchoTicket As Integer, idDocumento As Integer, decimales As Integer, esVale As Boolean, banderaLeyenda As Boolean, Optional pagaCon As String = "", Optional suCambio As String = "") As String
        Dim resultado As String = ""
        Dim lector As DataTableReader
        Dim totalDocumento As Double = 0
        Dim talonTicket As String = ""


        resultado = LineaGuiones(anchoTicket) & RSet(CStr(Chr(2)), 50)

        If idDocumento > -1 Then
            Dim totalProductos As Double = 0
            Dim detalleTicket As String = ""

            ' The stub starts with a heading row and gathers one row per item. It is only emitted
            ' later, for non-vouchers, when a fiscal address row exists.
            talonTicket = FormatearRenglon(Chr(27) + Chr(15) & "2" & MargenIzquierdo(), Chr(27) + Chr(77), Chr(27) + Chr(33), anchoTicket) & RSet(CStr(Chr(2)), 50)
            Dim consultaDetalle As String
            consultaDetalle = ""
            consultaDetalle = Chr(27) + Chr(33) + CStr(idDocumento) & RSet(CStr(Chr(2)), 50)
            If esVale = True Then
                consultaDetalle = Chr(27) + Chr(33) + CStr(idDocumento) & RSet(CStr(Chr(2)), 50)
            End If
            lector = conexionDatos.ConsultaBD_DataTableReader(consultaDetalle)
            Dim cantidad As Double
            Dim cantidadNeta As Double
            Dim cantidadCobrada As Double
            Dim textoMonto As String
            Dim encabezado As String
            Dim consultaDocumento As String
            Dim montoDescuento As String
            Dim etiquetaDescuento As String
            Dim montoOtroDescuento As String
            Dim etiquetaOtroDescuento As String
            ' One pass per item row; each row adds a line to the detail, another to the stub and
            ' an amount to the running total.
            While lector.Read
                cantidad = lector("PvProducto_CodBarras")
                ' Rounds halves away from zero, so 2.5 with decimales 0 becomes 3 and -2.5 becomes
                ' -3.
                cantidad = Math.Round(cantidad, decimales, MidpointRounding.AwayFromZero)
                cantidadNeta = lector("PvProducto_Existencias")
                ' When PvProducto_EquivDevolver is 0 the net quantity is the full existence value;
                ' otherwise the rounded quantity is subtracted from it.
                If lector("PvProducto_EquivDevolver") = 0 Then
                    cantidadNeta = lector("PvProducto_Existencias")
                Else
                    cantidadNeta = lector("PvProducto_Existencias") - cantidad
                End If
                ' Truncates toward zero to two places whatever decimales is: 3.456 gives 3.45 and
                ' -1.239 gives -1.23.
                cantidadNeta = Math.Truncate(cantidadNeta * 100) / 100
                cantidadCobrada = lector("PvProducto_Existencias")
                ' For flagged rows the unrounded PvProducto_CodBarras value is subtracted, so
                ' existences 5 and 1.5 charge 3.5.
                If lector("PvProducto_NoCobrado_Equivalencias") = True Then
                    cantidadCobrada = lector("PvProducto_Existencias") - lector("PvProducto_CodBarras")
                End If
                totalProductos = totalProductos + cantidadCobrada
                ' Detail lines are buffered so the header with the total can be printed above
                ' them. Space with a negative count raises ArgumentException, so a code longer
                ' than 41 characters fails here, and one longer than 42 fails on the stub line.
                detalleTicket = detalleTicket & FormatearRenglon(MargenIzquierdo() & " " & lector("PvProducto_CodProd") & Space(41 - Len(lector("PvProducto_CodProd"))), "", FormatNumber(cantidad, decimales), anchoTicket) & RSet(CStr(Chr(2)), 50)
                talonTicket = talonTicket & FormatearRenglon(lector("PvProducto_CodProd") & Space(42 - Len(lector("PvProducto_CodProd"))), FormatNumber(cantidadNeta, decimales), FormatNumber(cantidad, decimales), anchoTicket) & RSet(CStr(Chr(2)), 50)
            End While
            encabezado = "Codigo"
            If UCase(tipoNegocio) = "MINIMARKET" Then encabezado = "C.Barras"
            ' The total goes through CStr rather than FormatNumber, so it has no fixed decimals or
            ' grouping: 3.5 with decimales 2 prints as "3.5".
            resultado = resultado & FormatearRenglon(encabezado, "", CStr(Math.Round(totalProductos, decimales, MidpointRounding.AwayFromZero)), anchoTicket) & RSet(CStr(Chr(2)), 50)

            resultado = resultado & detalleTicket
            If esVale = False Then
                consultaDocumento = "SELECT * FROM ExPreFact WHERE Id_PreFact = " & CStr(idDocumento)
            Else
                consultaDocumento = "SELECT * FROM ExVales WHERE Id_Vales = " & CStr(idDocumento)
            End If
            Dim lectorDocumento As DataTableReader
            lectorDocumento = conexionDatos.ConsultaBD_DataTableReader(consultaDocumento)
            ' With no header row no amounts are printed and totalDocumento stays 0 for the change
            ' calculation.
            If lectorDocumento.Read() Then
                totalDocumento = lectorDocumento("FdaTotal")
                If IsDBNull(lectorDocumento("FdaDescuento")) = False Then
                    If lectorDocumento("FdaDescuento") <> 0 Then
                        montoDescuento = FormatNumber(lectorDocumento("FdaDescuento"), decimales)
                        ' The label is right-padded until the amount ends at column anchoTicket.
                        ' With width 40 and "12.50", the label grows to 35 characters; a label
                        ' that is already longer gets no padding and the line runs past the width.
                        etiquetaDescuento = Space(42 - Len(MargenIzquierdo()) - 12) & "Descuento: " & lectorDocumento("FdaPorDescuento") & "%"
                        While etiquetaDescuento.Length < (anchoTicket - montoDescuento.Length)
                            etiquetaDescuento = etiquetaDescuento & " "
                        End While
                        resultado = resultado & etiquetaDescuento & montoDescuento & RSet(CStr(Chr(2)), 50)
                    End If
                End If
                ' Printed when the value is non-zero, negative included, using the stored motive
                ' text as the label.
                If IsDBNull(lectorDocumento("FdaOtroDescuento")) = False Then
                    If lectorDocumento("FdaOtroDescuento") <> 0 Then
                        montoOtroDescuento = FormatNumber(lectorDocumento("FdaOtroDescuento"), decimales)
                        etiquetaOtroDescuento = lectorDocumento("FdaMotivoOtroDescuento") & ": " & lectorDocumento("FdaPorOtroDescuento") & "%"
                        While etiquetaOtroDescuento.Length < (anchoTicket - montoOtroDescuento.Length)
                            etiquetaOtroDescuento = etiquetaOtroDescuento & " "
                        End While
                        resultado = resultado & etiquetaOtroDescuento & montoOtroDescuento & RSet(CStr(Chr(2)), 50)
                    End If
                End If
                If IsDBNull(lectorDocumento("FdaSubTotal")) = False Then
                    ' Unlike the discounts, the subtotal prints only when positive.
                    If lectorDocumento("FdaSubTotal") > 0 Then
                        textoMonto = FormatNumber(lectorDocumento("FdaSubTotal"), decimales)
                        Dim etiquetaSubTotal As String
                        etiquetaSubTotal = "SubTotal: "
                        While etiquetaSubTotal.Length < (anchoTicket - textoMonto.Length)
                            etiquetaSubTotal = etiquetaSubTotal & " "
                        End While
                        resultado = resultado & etiquetaSubTotal & textoMonto & RSet(CStr(Chr(2)), 50)

                    End If
                End If
                resultado = resultado & CentrarTexto(LineaGuiones(11), anchoTicket) & RSet(CStr(Chr(2)), 50)

                textoMonto = FormatNumber(lectorDocumento("FdaTotal"), decimales)
                If esVale = True Then textoMonto = "Valor " & textoMonto
                While textoMonto.Length < (anchoTicket / 2 - ("    TOTAL: ").Length)
                    textoMonto = " " & textoMonto
                End While
                textoMonto = "    TOTAL: " & textoMonto
                While textoMonto.Length < anchoTicket
                    textoMonto = " " & textoMonto
                End While
                resultado = resultado & textoMonto & RSet(CStr(Chr(2)), 50)
            End If
        Else
            ' The text starts as the 50-character line-end marker, so for widths under 122 the
            ' first loop adds nothing and the label comes before that marker.
            Dim textoTotalVacio As String = RSet(CStr(Chr(2)), 50)
            While textoTotalVacio.Length < (anchoTicket / 2 - ("    TOTAL: ").Length)
                textoTotalVacio = " " & textoTotalVacio
            End While
            textoTotalVacio = "    TOTAL: " & textoTotalVacio
            While textoTotalVacio.Length < anchoTicket
                textoTotalVacio = " " & textoTotalVacio
            End While
            resultado = resultado & textoTotalVacio & RSet(CStr(Chr(2)), 50)
        End If


        If esVale = False Then
            Dim textoPagaCon As String
            ' The same two-stage right alignment as TOTAL, with a 14-character label.
            If pagaCon.Length > 0 Then
                textoPagaCon = pagaCon
                While textoPagaCon.Length < (anchoTicket / 2 - "  Paga Con: $ ".Length)
                    textoPagaCon = " " & textoPagaCon
                End While
                textoPagaCon = "  Paga Con: $ " & textoPagaCon
                While textoPagaCon.Length < anchoTicket
                    textoPagaCon = " " & textoPagaCon
                End While
                resultado = resultado & textoPagaCon & RSet(CStr(Chr(2)), 50)
                Dim textoCambio As String = "0.00"
                ' pagaCon is converted to Double for the comparison and subtraction, so a
                ' non-numeric value raises InvalidCastException. The computed change uses default
                ' Double formatting: "100" against 87.5 prints "12.5". Otherwise the caller's
                ' suCambio text is printed as given.
                If pagaCon > totalDocumento Then
                    textoCambio = pagaCon - totalDocumento
                    While textoCambio.Length < (anchoTicket / 2 - "   Su Cambio: $ ".Length)
                        textoCambio = " " & textoCambio
                    End While
                    textoCambio = "   Su Cambio: $ " & textoCambio
                Else
                    textoCambio = suCambio
                    While textoCambio.Length < (anchoTicket / 2 - "   Su Cambio: $ ".Length)
                        textoCambio = " " & textoCambio
                    End While


                    textoCambio = "   Su Cambio: $ " & textoCambio
                End If
                While textoCambio.Length < anchoTicket
                    textoCambio = " " & textoCambio
                End While
                resultado = resultado & textoCambio & RSet(CStr(Chr(2)), 50)
            End If
            Dim lectorDomicilio As DataTableReader
            ' Only the presence of a row matters; the selected columns are not read.
            lectorDomicilio = conexionDatos.ConsultaBD_DataTableReader("SELECT DomFisc_Establecimiento,DomFisc_Pais,DomFiscal FROM ExDomiciliosFiscales")
            If lectorDomicilio.Read Then
                resultado = resultado & RSet(CStr(Chr(2)), 50)
                resultado = resultado & LineaGuiones(anchoTicket) & RSet(CStr(Chr(2)), 50)
                resultado = resultado & talonTicket
                resultado = resultado & LineaGuiones(anchoTicket) & RSet(CStr(Chr(2)), 50)
            End If
        End If
        Dim leyenda As String

        leyenda = ""

        ' The five footer legends are read in a fixed order: CE, PROV, VEN, REM, CFD. Each found,
        ' non-null text has its variables replaced and is wrapped to the ticket width. A line-end
        ' marker is appended even when the parameter is missing or null, so each legend always
        ' takes at least one line.
        lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='PreImp_MsgAPieDeDoc_CE'")
        If lector.Read Then
            If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                leyenda = ReemplazarVariablesLeyenda(lector("Empresa_ConLeyenda"), idDocumento, decimales, esVale, banderaLeyenda, False, False)
            End If
        End If
        leyenda = AjustarTextoAncho(leyenda, anchoTicket)
        resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)

        leyenda = ""

        ' Same handling as the previous legend, for the PROV parameter.
        lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='PreImp_MsgAPieDeDoc_PROV'")
        If lector.Read Then
            If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                leyenda = ReemplazarVariablesLeyenda(lector("Empresa_ConLeyenda"), idDocumento, decimales, esVale, banderaLeyenda, False, False)
            End If
        End If
        leyenda = AjustarTextoAncho(leyenda, anchoTicket)
        resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)

        leyenda = ""

        lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='PreImp_MsgAPieDeDoc_VEN'")
        If lector.Read Then
            If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                leyenda = ReemplazarVariablesLeyenda(lector("Empresa_ConLeyenda"), idDocumento, decimales, esVale, banderaLeyenda, False, False)
            End If
        End If
        leyenda = AjustarTextoAncho(leyenda, anchoTicket)
        resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)

        leyenda = ""

        ' Same handling again, for the REM parameter.
        lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='PreImp_MsgAPieDeDoc_REM'")
        If lector.Read Then
            If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                leyenda = ReemplazarVariablesLeyenda(lector("Empresa_ConLeyenda"), idDocumento, decimales, esVale, banderaLeyenda, False, False)
            End If
        End If
        leyenda = AjustarTextoAncho(leyenda, anchoTicket)
        resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)

        leyenda = ""

        ' Last of the five legends, after which only the marketing message and trailing lines
        ' remain.
        lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='PreImp_MsgAPieDeDoc_CFD'")
        If lector.Read Then
            If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                leyenda = ReemplazarVariablesLeyenda(lector("Empresa_ConLeyenda"), idDocumento, decimales, esVale, banderaLeyenda, False, False)
            End If
        End If
        leyenda = AjustarTextoAncho(leyenda, anchoTicket)
        resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)

        ' The marketing message is not variable-replaced or word-wrapped; it is cut into
        ' fixed-width pieces.
        If esVale = False Then
            leyenda = ""
            lector = conexionDatos.ConsultaBD_DataTableReader("SELECT * FROM CatParametros WHERE Parametro_Nombre ='MsgMarketing_Ticket'")
            If lector.Read Then
                If Not IsDBNull(lector("Empresa_ConLeyenda")) Then
                    leyenda = CStr(IIf(IsDBNull(lector("Empresa_ConLeyenda")), "", lector("Empresa_ConLeyenda")))

                    If leyenda.Length > 0 Then
                        ' Embedded line-end markers are stripped so the stored text cannot force
                        ' its own breaks, and a blank line is added first.
                        leyenda = leyenda.Replace(RSet(CStr(Chr(2)), 50), "")
                        resultado = resultado & RSet(CStr(Chr(2)), 50)
                        If leyenda.Length > anchoTicket Then
                            Dim posicion As Integer
                            posicion = 1
                            ' Mid slices by character: 95 characters at width 40 become pieces
                            ' starting at 1, 41 and 81, of 40, 40 and 15 characters.
                            While posicion <= leyenda.Length
                                resultado = resultado & Mid(leyenda, posicion, anchoTicket) & RSet(CStr(Chr(2)), 50)
                                posicion = posicion + anchoTicket
                            End While
                        Else
                            resultado = resultado & leyenda & RSet(CStr(Chr(2)), 50)
                        End If
                    End If
                End If
            End If
        End If

        Dim anl As Integer

        ' Adds that many extra marker lines at the end; zero or a negative count adds none.
        anl = FdoNumLineasAvance()
        For i As Integer = 1 To anl
            resultado = resultado + RSet(CStr(Chr(2)), 50)
        Next

        Return resultado

    End Function
End Class
