' Builds fixed-width text lines for a ticket printer and sends raw bytes to a named printer. The
' client and item builders pad numeric fields on the left and text fields on the right with "0",
' so each field starts at a fixed column. They then join the fields with markers such as "R*",
' "CL" and "[cr]". ArmarLineaItem reads modeloImpresora on every call to pick the amount width.
' CortarTicket is separate from the builders: it turns a "|"-separated list of numbers into
' characters and writes them to the printer.
Imports Modulo_Comprobante
Partial Public Class ImprimirVF_T
    ''' <summary>
    ''' Chooses the amount width in ArmarLineaItem: 0, the default, gives 14 characters and any
    ''' other value gives 16.
    ''' </summary>
    Private modeloImpresora As Integer

    Private Function ArmarLineaCliente(ByVal ancho As Integer, ByVal nombre As String, ByVal numero As String, ByVal cuit As String) As String
        ' The CUIT is padded to 10 characters and the number to 9 with leading zeros. Longer
        ' values pass through unchanged, so the line can grow past ancho.
        While Len(cuit) < 10
            cuit = "0" + cuit
        End While
        While Len(numero) < 9
            numero = "0" + numero
        End While
        ' The name gets whatever ancho leaves after 20 columns. For example, with ancho 40, "ANA"
        ' becomes "ANA" followed by 17 zeros, and a 25-character name is cut to 20.
        Dim anchoNombre As Integer = ancho - 20
        If Len(nombre) < anchoNombre Then
            While Len(nombre) < anchoNombre
                nombre += "0"
            End While
        Else
            nombre = Mid(nombre, 1, anchoNombre)
        End If
        Return "Conv R4 ENT Ingd7 " + nombre + "; numero r3 " + numero + "; CUIT R20 " + cuit + "[cr]"
    End Function
    Private Function ArmarLineaItem(ByVal multilinea As Boolean, ByVal ancho As Integer, ByVal codigo As String, ByVal descripcion As String, ByVal cantidad As String, ByVal importe As String, ByVal mostrarCantidad As Boolean, Optional ByVal itemEspecial As Boolean = False) As String
        Dim linea As String = ""
        Dim anchoImporte As Integer = 16
        If modeloImpresora = 0 Then
            anchoImporte = 14
        End If
        While Len(importe) < anchoImporte
            importe = "0" + importe
        End While
        ' The code is padded on the right to 3 characters, so "7" becomes "700". Longer codes are
        ' kept whole.
        While Len(codigo) < 3
            codigo += "0"
        End While
        ' A hidden quantity takes no columns, which leaves more room for the description. A shown
        ' quantity is always 13 characters: nine digits plus ".000".
        If Not mostrarCantidad Then
            cantidad = ""
        Else
            While Len(cantidad) < 9
                cantidad = "0" + cantidad
            End While
            cantidad += ".000"
        End If
        ' Widths are measured after padding. For example, ancho 50, model 0, code "7" and quantity
        ' "2" give 50 - (14 + 3 + 13) = 20 columns for the description.
        Dim anchoDescripcion As Integer = ancho - (Len(importe) + Len(codigo) + Len(cantidad))
        multilinea = False
        If Len(descripcion) > anchoDescripcion Then
            If multilinea Then
                Dim anchoTexto As Integer = ancho - Len(codigo)
                Dim lineas() As String = PartirTexto(anchoTexto, descripcion).Split(Chr(13))
                For iLin As Integer = 0 To lineas.Length - 1
                    Dim descrLin As String = lineas(iLin).Replace(Chr(10), "")
                    If iLin = 0 Then
                        linea += codigo + descrLin + "[cr]"
                        If iLin = lineas.Length - 1 Then
                            descrLin = ""
                            While descrLin.Length < anchoDescripcion
                                descrLin += "0"
                            End While
                            linea += "R*" + descrLin + cantidad + importe
                        End If
                    Else
                        If descrLin.Length > anchoDescripcion Then
                            linea += "R*" + descrLin + "[cr]"
                            If iLin = lineas.Length - 1 Then
                                descrLin = ""
                                While descrLin.Length < anchoDescripcion
                                    descrLin += "0"
                                End While
                                linea += "R*" + descrLin + cantidad + importe
                            End If
                        Else
                            While descrLin.Length < anchoDescripcion
                                descrLin += "0"
                            End While
                            linea += "R*" + descrLin + cantidad + importe
                        End If

                    End If
                Next

            Else
                ' A description that is too long is cut to fit, so the quantity and amount keep
                ' their columns.
                descripcion = Mid(descripcion, 1, anchoDescripcion)
                If itemEspecial Then
                    ' I1 marks a special item and I0 a normal one. Otherwise the two layouts are
                    ' identical.
                    linea = "I1" + codigo + descripcion + "R*" + cantidad + "" + importe + "CL[cr]"
                Else
                    linea = "I0" + codigo + descripcion + "R*" + cantidad + "" + importe + "CL[cr]"
                End If

            End If
        Else
            ' A short description is filled with "0" up to its width, for the same column
            ' alignment as a cut one.
            While descripcion.Length < anchoDescripcion
                descripcion += "0"
            End While
            If itemEspecial Then
                linea = "I1" + codigo + descripcion + "R*" + cantidad + "" + importe + "CL[cr]"
            Else
                linea = "I0" + codigo + descripcion + "R*" + cantidad + "" + importe + "CL[cr]"
            End If
        End If

        ArmarLineaItem = linea

    End Function
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim codigo1 As String = ""
        Dim codigo2 As String = ""
        Dim codigo3 As String = ""
        Dim codigo4 As String = ""
        Dim codigo5 As String = ""
        ' Up to five values are taken from the sequence. Any further values are ignored, and codes
        ' without a matching value stay empty.
        If UBound(Split(secuencia, "|")) >= 0 Then codigo1 = Split(secuencia, "|")(0)
        If UBound(Split(secuencia, "|")) >= 1 Then codigo2 = Split(secuencia, "|")(1)
        If UBound(Split(secuencia, "|")) >= 2 Then codigo3 = Split(secuencia, "|")(2)
        If UBound(Split(secuencia, "|")) >= 3 Then codigo4 = Split(secuencia, "|")(3)
        If UBound(Split(secuencia, "|")) >= 4 Then codigo5 = Split(secuencia, "|")(4)
        ' Val turns each value into a number and Chr turns that number into one character, so an
        ' empty code becomes character 0. For example, "10|20" sends characters 10 and 20 followed
        ' by three zero characters.
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(codigo1)) + Chr(Val(codigo2)) + Chr(Val(codigo3)) + Chr(Val(codigo4)) + Chr(Val(codigo5)))
    End Sub
End Class
