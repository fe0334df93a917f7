' Builds the plain-text body printed for a credit-note arrangement. It reads the first arrangement
' row for the note id and right-aligns its quantity, price and divisor, plus subtotal and total
' when the total mode is 3. It then appends two centered label lines, five numbered footer lines,
' the concatenated free footer text, and a run of blank lines whose count comes from obtener_lpp.
' Each reader is closed before the next query opens.
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports ComprobacionQR.Generador
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Partial Public Class ImprimirVF_T
    ''' <summary>
    ''' A Decodificar_Arreglo_NCF parameter has the same name and shadows this field, so that method
    ''' uses the caller's terminal value.
    ''' </summary>
    Dim terminal As Integer

    ''' <summary>
    ''' Returns the LPP value from the first Configuracion row. It returns 0 when there is no row,
    ''' the value is null, or its text is empty.
    ''' </summary>
    Friend Function obtener_lpp() As Integer
        Dim lpp As Integer = 0
        Dim leLeeConf As DataTableReader = conexion.ConsultaBD_DataTableReader("SELECT LPP FROM Configuracion")
        If leLeeConf.Read Then
            If Not IsDBNull(leLeeConf.Item("LPP")) Then
                If leLeeConf.Item("LPP").ToString.Length > 0 Then
                    ' Relies on implicit conversion to Integer, so a non-numeric stored value
                    ' throws here.
                    lpp = leLeeConf.Item("LPP")
                End If
            End If
        End If
        leLeeConf.Close()
        Return lpp
    End Function


    ''' <summary>
    ''' Returns the whole block as one string with CRLF line ends. When no arrangement row exists,
    ''' only the header, labels, footers and trailing blank lines are produced.
    ''' </summary>
    Private Function Decodificar_Arreglo_NCF(ByVal btAnchoTotal As Integer, ByVal idnotacredito As Integer,
                                       ByVal terminal As Integer, ByVal mond As String, ByVal lbltotitems As String, ByVal lblsubtotaletiqueta As String, ByVal lbltot2 As String) As String
        Dim resultado As String = ""
        Dim leLeeArrNota As DataTableReader = Nothing
        Dim leLeePie As DataTableReader
        Dim Divisor As Double = 0.0
        Dim lblEspecial As String = "Divisor: "
        Dim lblSubtotal As String = "Subtotal: "
        Dim lblTotal As String = "Total: "
        Dim linea As String
        Dim lpp As Integer

        resultado = ImprimirTamaño(btAnchoTotal) & vbCrLf
        Dim tabla As String = "ArreglosNot"
        ' Only the first row returned for this note id is read.
        Dim sql As String = "SELECT * FROM " & tabla & " WHERE IDNCFEMI=" & idnotacredito
        leLeeArrNota = conexion.ConsultaBD_DataTableReader(sql)

        Dim Cantidad_A_Imprimir As String = ""
        If leLeeArrNota.Read Then
            Divisor = leLeeArrNota.Item("divisor")

            If Not IsDBNull(leLeeArrNota.Item("Cantidad")) Then
                If leLeeArrNota.Item("Cantidad") > 0 Then
                    ' FormatNumber uses the regional settings for the number of digits
                    ' after the decimal point.
                    Cantidad_A_Imprimir = FormatNumber(leLeeArrNota.Item("Cantidad"))
                    ' Padding starts at 13 spaces and grows until the value ends at the print
                    ' width. For width 40 and "1,234.00" (8 chars), it grows to 32 spaces, giving
                    ' a 40-column line. When the width minus the value length is 13 or less, the
                    ' line can exceed the width.
                    Dim relleno As String = "             "
                    While relleno.Length < (btAnchoTotal - Cantidad_A_Imprimir.Length)
                        relleno = relleno & " "
                    End While
                    resultado = resultado & relleno & Cantidad_A_Imprimir & vbCrLf
                End If
            End If

            If Not IsDBNull(leLeeArrNota.Item("Precio")) Then
                If leLeeArrNota.Item("Precio") > 0 Then
                    Dim precio As String = ""
                    precio = FormatNumber(leLeeArrNota.Item("Precio"))
                    Dim relleno As String = "             "
                    While relleno.Length < (btAnchoTotal - precio.Length)
                        relleno = relleno & " "
                    End While
                    resultado = resultado & relleno & precio & vbCrLf
                End If
            End If
            ' Cantidad_A_Imprimir is reused here for the divisor text.
            Cantidad_A_Imprimir = FormatNumber(leLeeArrNota.Item("divisor"))

            ' Pads the number so that label plus number ends at half the width, then left-pads the
            ' block to the full width. For width 40, the number is padded to 11 chars (20 − 9),
            ' becomes 20 chars with "Divisor: ", and then 40 chars. The division gives a Double,
            ' so an odd width rounds the target up.
            While Cantidad_A_Imprimir.Length < btAnchoTotal / 2 - lblEspecial.Length
                Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
            End While
            Cantidad_A_Imprimir = lblEspecial & Cantidad_A_Imprimir
            While Cantidad_A_Imprimir.Length < btAnchoTotal
                Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
            End While
            resultado = resultado & Cantidad_A_Imprimir & vbCrLf

            ' The Total column acts as a mode flag. Only the value 3 prints the Subtotal3 and
            ' Total3 lines, using the same half-width alignment as the divisor.
            If leLeeArrNota.Item("Total") = 3 Then
                Cantidad_A_Imprimir = FormatNumber(leLeeArrNota.Item("Subtotal3"))
                While Cantidad_A_Imprimir.Length < btAnchoTotal / 2 - lblSubtotal.Length
                    Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
                End While
                Cantidad_A_Imprimir = lblSubtotal & Cantidad_A_Imprimir
                While Cantidad_A_Imprimir.Length < btAnchoTotal
                    Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
                End While
                resultado = resultado & Cantidad_A_Imprimir & vbCrLf
                Cantidad_A_Imprimir = FormatNumber(leLeeArrNota.Item("Total3"))
                While Cantidad_A_Imprimir.Length < btAnchoTotal / 2 - lblTotal.Length
                    Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
                End While
                Cantidad_A_Imprimir = lblTotal & Cantidad_A_Imprimir
                While Cantidad_A_Imprimir.Length < btAnchoTotal
                    Cantidad_A_Imprimir = " " & Cantidad_A_Imprimir
                End While
                resultado = resultado & Cantidad_A_Imprimir & vbCrLf
            End If
        End If
        leLeeArrNota.Close()

        ' A blank line separates the figures from the caller-supplied label and total, which are
        ' centered.
        resultado = resultado & vbCrLf
        linea = Centrar("Etiqueta: " & lblsubtotaletiqueta, btAnchoTotal)
        resultado = resultado & linea & vbCrLf
        linea = Centrar("Total: " & lbltot2, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        ' A missing footer row or null text leaves linea empty, but an empty centered line is
        ' still emitted. This keeps the footer at five lines.
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNota WHERE Linea=1")
        If leLeePie.Read Then
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                ' Footer text is expanded for this note id and the terminal parameter, with all
                ' three flags False.
                linea = DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End If
        leLeePie.Close()
        linea = Centrar(linea, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNota WHERE Linea=2")
        If leLeePie.Read Then
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                linea = DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End If
        leLeePie.Close()
        linea = Centrar(linea, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNota WHERE Linea=3")
        If leLeePie.Read Then
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                linea = DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End If
        leLeePie.Close()
        linea = Centrar(linea, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNota WHERE Linea=4")
        If leLeePie.Read Then
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                linea = DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End If
        leLeePie.Close()
        linea = Centrar(linea, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNota WHERE Linea=5")
        If leLeePie.Read Then
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                linea = DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End If
        leLeePie.Close()
        linea = Centrar(linea, btAnchoTotal)
        resultado = resultado & linea & vbCrLf

        linea = ""
        ' Every free-footer row is joined without separators and appended uncentered as one line.
        ' Any line breaks must come from the stored text or its expansion.
        leLeePie = conexion.ConsultaBD_DataTableReader("SELECT Texto FROM PieNotaLibre")
        While leLeePie.Read
            If Not IsDBNull(leLeePie.Item("Texto")) Then
                linea = linea & DecodificarTexto(CStr(leLeePie.Item("Texto")), idnotacredito, terminal, False, False, False)
            End If
        End While
        leLeePie.Close()
        resultado = resultado & linea & vbCrLf

        ' Feeds the configured number of blank lines at the end. A value of 0 or less adds none.
        lpp = obtener_lpp()
        For i As Integer = 1 To lpp
            resultado = resultado & vbCrLf
        Next

        Return resultado
    End Function
End Class
