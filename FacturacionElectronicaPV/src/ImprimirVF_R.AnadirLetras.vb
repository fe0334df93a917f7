' Builds the closing block of a printed invoice as one string laid out to the column width Ancho.
' For a non-negative invoice number it reads the invoice's lines to build a per-line detail and a
' base/amount breakdown, then the invoice row for optional extra amounts and the total. For
' non-company invoices it adds the paid and change lines and, when a further query returns a row,
' the breakdown. Five configurable texts go through Sustituir_Variables and Ajustar_Ancho_Texto in
' a fixed order, then a raw text for non-company invoices cut into Ancho-wide chunks, and finally
' Lineas_Pie() extra Cadenas.Leer(50067) strings.
Imports System.ServiceModel
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports ComunicacionProsegur.ComunicacionProsegur
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports System.Resources
Imports System.Data.SqlClient

Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Inside AnadirLetras the parameter of the same name, not this field, sets every rounding and
    ''' FormatNumber call.
    ''' </summary>
    Private Decimales As Integer
    ''' <summary>
    ''' Compared with UCase against Cadenas.Leer(21089) to choose the title of the total line, so it
    ''' must be set before AnadirLetras runs.
    ''' </summary>
    Private Nuevo_Decimales_Mostrar_Facturacion As String


#Region "Funciones Privadas"

    ''' <summary>
    ''' A negative NumFactura skips every invoice query and prints Cadenas.Leer(53059) in the total
    ''' slot; zero counts as an invoice. EsEmpresa switches the query and table and drops the paid,
    ''' change, breakdown and raw-text sections. A non-empty Importe_Entregado must convert with
    ''' CDbl.
    ''' </summary>
    Private Function AnadirLetras(Ancho As Integer, NumFactura As Integer, Decimales As Integer, EsEmpresa As Boolean, Opcion_Texto As Boolean,
    Optional Importe_Entregado As String = "",
    Optional Importe_Cambio As String = "") As String

        Dim Resultado As String = ""
        Dim Res As System.Data.DataTableReader
        Dim Total_Factura As Double = 0
        Dim Desglose As String = ""

        Resultado = Linea_Separacion(Ancho) & Cadenas.Leer(50067)

        If NumFactura > -1 Then

            Dim Total As Double
            Dim Detalle As String

            Total = 0
            Detalle = ""

            ' The breakdown header is built here and rows are added in the loop, but it is only
            ' emitted later, after the paid and change lines.
            Desglose = RellenaLinea(Cadenas.Leer(58875) & Margen_Izquierdo(), Cadenas.Leer(58886), Cadenas.Leer(58895), Ancho) & Cadenas.Leer(50067)

            Dim SQL As String = ""

            ' NumFactura is an Integer, so only its digits are concatenated into the SQL;
            ' EsEmpresa swaps only the prefix and keeps the same suffix.
            SQL = Cadenas.Leer(58906) & NumFactura & Cadenas.Leer(50762)
            If EsEmpresa Then SQL = Cadenas.Leer(59410) & NumFactura & Cadenas.Leer(50762)

            Res = BD.ConsultaBD_DataTableReader(SQL)
            While Res.Read
                Dim Importe_Iva As Double
                Dim Base As Double
                Dim Importe_Linea As Double

                Importe_Iva = CDbl(Res(Cadenas.Leer(14838)))
                ' AwayFromZero means 0.125 at two decimals becomes 0.13 rather than banker's 0.12.
                Importe_Iva = Math.Round(Importe_Iva, Decimales, MidpointRounding.AwayFromZero)

                Base = CDbl(Res(Cadenas.Leer(10968)))
                ' When column 14863 is 0 the stored amount is the base; otherwise the rounded
                ' Importe_Iva is taken out of it.
                If Res(Cadenas.Leer(14863)) = 0 Then
                    Base = CDbl(Res(Cadenas.Leer(10968)))
                Else
                    Base = Res(Cadenas.Leer(10968)) - Importe_Iva
                End If
                ' The base is truncated to two decimals whatever Decimales is: 12.349 becomes
                ' 12.34. Rounding 100*Base to 6 places first stops binary noise such as
                ' 1234.9999999 from truncating down to 1233.
                Base = Math.Truncate(Math.Round(100 * Base, 6)) / 100

                Importe_Linea = CDbl(Res(Cadenas.Leer(10968)))
                ' This uses column 42905 and the unrounded 14838 value, so Importe_Linea and Base
                ' can differ; only Importe_Linea feeds Total.
                If Res(Cadenas.Leer(42905)) = True Then Importe_Linea = Res(Cadenas.Leer(10968)) - Res(Cadenas.Leer(14838))

                Total += Importe_Linea

                Detalle = Detalle & RellenaLinea(Margen_Izquierdo() & Cadenas.Leer(12931) & Res(Cadenas.Leer(14896)) & Cadenas.Leer(59882), "", FormatNumber(Importe_Iva, Decimales), Ancho) & Cadenas.Leer(50067)
                Desglose = Desglose & RellenaLinea(Res(Cadenas.Leer(14896)) & Cadenas.Leer(59882), FormatNumber(Base, Decimales), FormatNumber(Importe_Iva, Decimales), Ancho) & Cadenas.Leer(50067)
            End While

            Dim Titulo As String

            Titulo = Cadenas.Leer(59887)
            If UCase(Nuevo_Decimales_Mostrar_Facturacion) = Cadenas.Leer(21089) Then Titulo = Cadenas.Leer(21104)

            ' CStr rather than FormatNumber, so there is no digit grouping and trailing zeros
            ' drop: 10.50 prints as 10.5.
            Resultado = Resultado & RellenaLinea(Titulo, "", CStr(Math.Round(Total, Decimales, MidpointRounding.AwayFromZero)), Ancho) & Cadenas.Leer(50067)
            Resultado += Detalle

            Dim Tabla As String

            Tabla = Cadenas.Leer(59908)
            If EsEmpresa Then Tabla = Cadenas.Leer(53089)

            ' Only the first row is read; with no row Total_Factura stays 0, which later makes any
            ' paid amount take the change branch.
            Dim RESI = BD.ConsultaBD_DataTableReader(Cadenas.Leer(59941) & Tabla & Cadenas.Leer(36289) & NumFactura)
            If RESI.Read Then
                Total_Factura = CDbl(RESI(Cadenas.Leer(10968)))

                ' These two amounts print when non-null and non-zero, negatives included. The
                ' label is padded with Cadenas.Leer(12931) until label plus value fill Ancho, e.g.
                ' Ancho 40 and "3.50" pad the label to 36; a label already too long is not cut.
                If Not IsDBNull(RESI(Cadenas.Leer(16467))) Then
                    If RESI(Cadenas.Leer(16467)) <> 0 Then
                        Dim valor As String = FormatNumber(RESI(Cadenas.Leer(16467)), Decimales)
                        Dim etiqueta As String = Cadenas.Leer(59970) & RESI(Cadenas.Leer(59981)) & Cadenas.Leer(59882)
                        While etiqueta.Length < Ancho - valor.Length
                            etiqueta += Cadenas.Leer(12931)
                        End While
                        Resultado = Resultado & etiqueta & valor & Cadenas.Leer(50067)
                    End If
                End If

                If Not IsDBNull(RESI(Cadenas.Leer(16436))) Then
                    If RESI(Cadenas.Leer(16436)) <> 0 Then
                        Dim valor As String = FormatNumber(RESI(Cadenas.Leer(16436)), Decimales)
                        Dim etiqueta As String = Cadenas.Leer(60000) & RESI(Cadenas.Leer(60023)) & Cadenas.Leer(59882)
                        While etiqueta.Length < Ancho - valor.Length
                            etiqueta += Cadenas.Leer(12931)
                        End While
                        Resultado = Resultado & etiqueta & valor & Cadenas.Leer(50067)
                    End If
                End If

                If Not IsDBNull(RESI(Cadenas.Leer(14081))) Then
                    ' This amount prints only when strictly positive.
                    If RESI(Cadenas.Leer(14081)) > 0 Then
                        Dim valor As String = FormatNumber(RESI(Cadenas.Leer(14081)), Decimales)
                        Dim etiqueta As String = Cadenas.Leer(60064)
                        While etiqueta.Length < Ancho - valor.Length
                            etiqueta += Cadenas.Leer(12931)
                        End While
                        Resultado = Resultado & etiqueta & valor & Cadenas.Leer(50067)
                    End If
                End If

                Resultado = Resultado & Centrar_Texto(Linea_Separacion(11), Ancho) & Cadenas.Leer(50067)

                Dim valor_mostrar As String = FormatNumber(RESI(Cadenas.Leer(10968)), Decimales)
                If EsEmpresa Then valor_mostrar = Cadenas.Leer(12366) & valor_mostrar
                ' Ancho / 2 is floating division. With Ancho 40, a 6-character label and "12.50",
                ' the value is padded to 14, the label makes 20, then left padding to 40 puts the
                ' label at column 21 and the value at the right edge. The company prefix counts
                ' toward the padding.
                While valor_mostrar.Length < Ancho / 2 - Cadenas.Leer(60089).Length
                    valor_mostrar = Cadenas.Leer(12931) & valor_mostrar
                End While
                valor_mostrar = Cadenas.Leer(60089) & valor_mostrar
                While valor_mostrar.Length < Ancho
                    valor_mostrar = Cadenas.Leer(12931) & valor_mostrar
                End While
                Resultado = Resultado & valor_mostrar & Cadenas.Leer(50067)
            End If

        Else

            ' Same right-half layout as the invoice total, with a fixed string in place of the
            ' amount.
            Dim valor_mostrar As String = Cadenas.Leer(53059)
            While valor_mostrar.Length < Ancho / 2 - Cadenas.Leer(60089).Length
                valor_mostrar = Cadenas.Leer(12931) & valor_mostrar
            End While
            valor_mostrar = Cadenas.Leer(60089) & valor_mostrar
            While valor_mostrar.Length < Ancho
                valor_mostrar = Cadenas.Leer(12931) & valor_mostrar
            End While
            Resultado = Resultado & valor_mostrar & Cadenas.Leer(50067)

        End If

        If Not EsEmpresa Then
            ' The paid amount is printed as the caller passed it, not reformatted with Decimales.
            If Importe_Entregado.Length > 0 Then
                Dim Entregado As String = Importe_Entregado
                While Entregado.Length < Ancho / 2 - Cadenas.Leer(60102).Length
                    Entregado = Cadenas.Leer(12931) & Entregado
                End While
                Entregado = Cadenas.Leer(60102) & Entregado
                While Entregado.Length < Ancho
                    Entregado = Cadenas.Leer(12931) & Entregado
                End While
                Resultado = Resultado & Entregado & Cadenas.Leer(50067)

                Dim Cambio As String = Cadenas.Leer(26591)
                ' CDbl follows the current culture and throws on non-numeric text.
                If Total_Factura > CDbl(Importe_Entregado) Then
                    ' Paid less than the total prints the shortfall: total 20 and paid 15 prints
                    ' 5, formatted with Decimales decimal places.
                    Cambio = FormatNumber(Total_Factura - CDbl(Importe_Entregado), Decimales)
                    While Cambio.Length < Ancho / 2 - Cadenas.Leer(60119).Length
                        Cambio = Cadenas.Leer(12931) & Cambio
                    End While
                    Cambio = Cadenas.Leer(60134) & Cambio
                Else
                    ' When the paid amount equals or exceeds the total, no change is computed
                    ' here; the caller's Importe_Cambio is printed verbatim.
                    Cambio = Importe_Cambio
                    While Cambio.Length < Ancho / 2 - Cadenas.Leer(60119).Length
                        Cambio = Cadenas.Leer(12931) & Cambio
                    End While
                    Cambio = Cadenas.Leer(60119) & Cambio
                End If
                While Cambio.Length < Ancho
                    Cambio = Cadenas.Leer(12931) & Cambio
                End While
                Resultado = Resultado & Cambio & Cadenas.Leer(50067)
            End If

            ' Only whether this query returns a row matters; its columns are not read. The
            ' breakdown is framed by full-width separators.
            Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60147))
            If Res.Read Then
                Resultado += Cadenas.Leer(50067)
                Resultado = Resultado & Linea_Separacion(Ancho) & Cadenas.Leer(50067)
                Resultado += Desglose
                Resultado = Resultado & Linea_Separacion(Ancho) & Cadenas.Leer(50067)
            End If
        End If

        Dim Texto As String

        Texto = ""
        ' Each block reads column 55819 from the first row. A missing row or null still passes an
        ' empty text through Ajustar_Ancho_Texto and adds Cadenas.Leer(50067), so every block
        ' leaves output. Query order fixes print order, and NumFactura is passed even when
        ' negative.
        Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60343))
        If Res.Read Then
            If Not IsDBNull(Res(Cadenas.Leer(55819))) Then Texto = Sustituir_Variables(CStr(Res(Cadenas.Leer(55819))), NumFactura, Decimales, EsEmpresa, Opcion_Texto, False, False)
        End If
        Texto = Ajustar_Ancho_Texto(Texto, Ancho)
        Resultado = Resultado & Texto & Cadenas.Leer(50067)

        Texto = ""
        Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60440))
        If Res.Read Then
            If Not IsDBNull(Res(Cadenas.Leer(55819))) Then Texto = Sustituir_Variables(CStr(Res(Cadenas.Leer(55819))), NumFactura, Decimales, EsEmpresa, Opcion_Texto, False, False)
        End If
        Texto = Ajustar_Ancho_Texto(Texto, Ancho)
        Resultado = Resultado & Texto & Cadenas.Leer(50067)

        Texto = ""
        Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60537))
        If Res.Read Then
            If Not IsDBNull(Res(Cadenas.Leer(55819))) Then Texto = Sustituir_Variables(CStr(Res(Cadenas.Leer(55819))), NumFactura, Decimales, EsEmpresa, Opcion_Texto, False, False)
        End If
        Texto = Ajustar_Ancho_Texto(Texto, Ancho)
        Resultado = Resultado & Texto & Cadenas.Leer(50067)

        Texto = ""
        Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60634))
        If Res.Read Then
            If Not IsDBNull(Res(Cadenas.Leer(55819))) Then Texto = Sustituir_Variables(CStr(Res(Cadenas.Leer(55819))), NumFactura, Decimales, EsEmpresa, Opcion_Texto, False, False)
        End If
        Texto = Ajustar_Ancho_Texto(Texto, Ancho)
        Resultado = Resultado & Texto & Cadenas.Leer(50067)

        Texto = ""
        Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60731))
        If Res.Read Then
            If Not IsDBNull(Res(Cadenas.Leer(55819))) Then Texto = Sustituir_Variables(CStr(Res(Cadenas.Leer(55819))), NumFactura, Decimales, EsEmpresa, Opcion_Texto, False, False)
        End If
        Texto = Ajustar_Ancho_Texto(Texto, Ancho)
        Resultado = Resultado & Texto & Cadenas.Leer(50067)

        Dim Posicion As Integer

        If Not EsEmpresa Then
            Texto = ""
            Res = BD.ConsultaBD_DataTableReader(Cadenas.Leer(60828))
            If Res.Read Then
                If Not IsDBNull(Res(Cadenas.Leer(55819))) Then
                    ' This text skips Sustituir_Variables. Cadenas.Leer(50067) is stripped from
                    ' it, and it is cut with 1-based Mid into Ancho-sized pieces: 95 characters at
                    ' Ancho 40 give 40, 40 and 15; exactly Ancho stays one line.
                    Texto = CStr(IIf(IsDBNull(Res(Cadenas.Leer(55819))), "", Res(Cadenas.Leer(55819))))
                    If Texto.Length > 0 Then
                        Texto = Texto.Replace(Cadenas.Leer(50067), "")
                        Resultado += Cadenas.Leer(50067)
                        If Texto.Length > Ancho Then
                            Posicion = 1
                            While Posicion <= Texto.Length
                                Resultado = Resultado & Mid(Texto, Posicion, Ancho) & Cadenas.Leer(50067)
                                Posicion = Posicion + Ancho
                            End While
                        Else
                            Resultado = Resultado & Texto & Cadenas.Leer(50067)
                        End If
                    End If
                End If
            End If
        End If

        Dim Lineas_Blanco As Integer

        ' A Lineas_Pie() result of zero or less adds nothing, since the For loop does not run.
        Lineas_Blanco = Lineas_Pie()
        For Linea As Integer = 1 To Lineas_Blanco
            Resultado += Cadenas.Leer(50067)
        Next

        Return Resultado
    End Function

#End Region

End Class
