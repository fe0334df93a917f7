' Builds the body text of a printed ticket as one string. It starts with the item lines from a
' detail query and a fixed block of headings. Next comes either stored article text wrapped to the
' given width or a block of default messages, then optional closing notes and trailing blank
' lines. DetalleProductosServicios covers a sale, and DetalleProductosServiciosNC covers a return
' that also reads price and timestamp from a cart query keyed by FechaVenta. Each database helper
' reads at most the first row returned by Conexion.ConsultaBD_DataTableReader, and stored text
' reaches the output through Formatear_Texto and Partir_Linea.
Imports FacturacionElectronicaPV.ConexionNet

Partial Public Class Imprimir_R

    ''' <summary>
    ''' Ancho is the printable width handed to justificado and Formatear_Texto. Pago goes through
    ''' CDbl, so a value that cannot be read as a number, including an empty string, throws before
    ''' the result is returned.
    ''' </summary>
    Private Function DetalleProductosServicios(ByVal Ancho As Integer, ByVal Descripcion As String, ByVal TextoAdicional As String, ByVal Identificacion As String, ByVal Pago As String) As String

        Dim NombreCliente As String = ""
        Dim TextoUnidad As String = ""

        Dim DT As DataTableReader

        DT = Conexion.ConsultaBD_DataTableReader(SQL_From_DatosFiscales)
        ' Only the first fiscal row is used; a null razon social becomes an empty string so the
        ' client line can still be concatenated.
        If DT.Read Then
            NombreCliente = IIf(IsDBNull(DT(Campo_RazonSocial)), "", DT(Campo_RazonSocial))
        End If

        Dim DataDetalle As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQL_Detalle_Ticket)
        While DataDetalle.Read
            Dim Aux As String = justificado(DataDetalle(Campo_Descripcion), Ancho)
            ' Rows whose justified description is blank are skipped, so empty descriptions leave
            ' no blank item lines.
            If Trim(Aux).Length > 0 Then
                TextoUnidad += Aux + vbCrLf
            End If

        End While
        TextoUnidad += vbCrLf

        TextoUnidad += justificado(msg_No_Unidades, Ancho) + vbCrLf

        Dim TextoDescripcion As String = msg_Descripcion
        TextoUnidad += justificado(TextoDescripcion, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_No_Identificacion, Ancho) + vbCrLf

        Dim aux3 As String = Descripcion
        ' The description is sized against two less than the heading's length, which leaves room
        ' for the two brackets added on the next line.
        aux3 = justificado(aux3, (TextoDescripcion.Length - 2))
        aux3 = "[" + aux3 + "]"
        TextoUnidad += justificado(aux3, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_No_Identificacion, Ancho) + vbCrLf

        TextoUnidad += justificado(TextoDescripcion, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_Descuento + Identificacion, Ancho) + vbCrLf

        Dim ArticulosPagados As String = Obtener_ArticulosPagados()
        ' An empty result, meaning no row or a null field, selects the default message block
        ' instead of the stored text.
        If ArticulosPagados.Length = 0 Then
            TextoUnidad += msg_Establecimiento
            TextoUnidad += new_line
            TextoUnidad += msg_Cliente + NombreCliente + vbCrLf
            TextoUnidad += vbCrLf
            ' The paid-amount lines appear only for a positive amount; "0" or a negative value
            ' skips them.
            If CDbl(Pago) > 0 Then
                TextoUnidad += msg_Total_Pagado
                TextoUnidad += msg_Cifra_Pagada + Pago + vbCrLf
                TextoUnidad += vbCrLf
            End If

            TextoUnidad += msg_Articulos_PagadosEnEstaTienda
        Else
            TextoUnidad += Formatear_Texto(Ancho, ArticulosPagados)
        End If

        TextoUnidad += vbCrLf
        ' Notes are printed only when extra text was given, and they are stamped with the current
        ' date.
        If TextoAdicional.Length > 0 Then
            TextoUnidad += msg_Observaciones
            TextoUnidad += msg_Fecha_Impresion + DateTime.Now.ToShortDateString() + msg_Separador_Fecha + TextoAdicional + msg_Cierre
        End If

        Dim Iteraciones As Integer = Obtener_Lineas_Finales()
        ' A count below 1 from Obtener_Lineas_Finales makes this loop run zero times.
        For i = 1 To Iteraciones
            TextoUnidad += vbCrLf
        Next

        Return TextoUnidad
    End Function

    ''' <summary>
    ''' FechaVenta serves both as the key appended to the cart query and as the value shown after
    ''' msg_Descuento.
    ''' </summary>
    Private Function DetalleProductosServiciosNC(ByVal Ancho As Integer, ByVal FechaVenta As Long) As String


        Dim NombreCliente As String = ""
        Dim TextoUnidad As String = ""

        Dim DT As DataTableReader

        DT = Conexion.ConsultaBD_DataTableReader(SQL_From_DatosFiscales)
        If DT.Read Then
            NombreCliente = IIf(IsDBNull(DT(Campo_RazonSocial)), "", DT(Campo_RazonSocial))
        End If

        Dim DataDetalle As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQL_Detalle_Ticket)
        While DataDetalle.Read
            Dim Aux As String = justificado(DataDetalle(Campo_Descripcion), Ancho)
            If Trim(Aux).Length > 0 Then
                TextoUnidad += Aux + vbCrLf
            End If

        End While

        TextoUnidad += vbCrLf

        Dim Precio As Double = 0.0
        ' 1900-01-01 marks "no cart row found". Precio then stays 0, and the return-date block is
        ' skipped.
        Dim Fecha As New DateTime(1900, 1, 1)

        Dim DatoTicket As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQL_Datos_Ticket_Carrito + CStr(FechaVenta))
        If DatoTicket.Read Then
            Precio = DatoTicket(Campo_PrecioArticulo)
            Fecha = DatoTicket(Campo_TimeStamp)
        End If


        TextoUnidad += justificado(msg_No_Unidades_Devueltas, Ancho) + vbCrLf

        Dim TextoDescripcion As String = msg_Descripcion
        TextoUnidad += justificado(TextoDescripcion, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_No_Identificacion, Ancho) + vbCrLf

        ' With NumDecimales = 2, a price of 12.5 becomes "12.50" before it is bracketed like the
        ' heading.
        Dim TextoPrecio As String = FormatNumber(Precio, NumDecimales)
        TextoPrecio = justificado(TextoPrecio, (TextoDescripcion.Length - 2))
        TextoPrecio = "[" + TextoPrecio + "]"


        TextoUnidad += justificado(TextoPrecio, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_No_Identificacion, Ancho) + vbCrLf

        TextoUnidad += justificado(TextoDescripcion, Ancho) + vbCrLf

        TextoUnidad += justificado(msg_Descuento + CStr(FechaVenta), Ancho) + vbCrLf

        Dim ArticulosDevueltos As String = Obtener_ArticulosDevueltos()
        If ArticulosDevueltos.Length = 0 Then
            TextoUnidad += msg_Establecimiento_Devolucion
            TextoUnidad += new_line
            TextoUnidad += msg_Cliente + NombreCliente + vbCrLf
            TextoUnidad += vbCrLf

            TextoUnidad += msg_Devolucion
        Else
            TextoUnidad += Formatear_Texto(Ancho, ArticulosDevueltos)
        End If


        TextoUnidad += vbCrLf
        ' Only a timestamp later than the sentinel prints the return-date line.
        If Fecha > New DateTime(1900, 1, 1) Then
            TextoUnidad += msg_Fecha_Devolucion
            TextoUnidad += msg_FechaNC + DateTime.Now.ToShortDateString() + msg_Separador_Fecha + CStr(Fecha) + msg_Cierre
        End If

        Dim Iteraciones As Integer = Obtener_Lineas_Finales()
        For i = 1 To Iteraciones
            TextoUnidad += vbCrLf
        Next

        Return TextoUnidad
    End Function

    ''' <summary>
    ''' Ancho of 0 or less returns an empty string.
    ''' </summary>
    Private Function Rellenar_Espacios(ByVal Ancho As Integer) As String
        Dim NuevoTexto As String = ""

        While NuevoTexto.Length < Ancho
            NuevoTexto = NuevoTexto + " "
        End While
        Return NuevoTexto

    End Function


    Private Function Trunca_Cadena(ByVal Texto As String, ByVal Longitud As Integer) As String
        If Texto.Length > Longitud Then
            Return Texto.Substring(0, Longitud)
        Else
            Return Texto
        End If
    End Function

    ''' <summary>
    ''' Pads the first column on the right to 40% of Ancho and the other two on the left to 30%.
    ''' With Ancho = 40, they reach 16, 12 and 12 characters, which is 40 in total.
    ''' </summary>
    Private Function Mismo_Ancho_Renglon(ByVal Linea1 As String, ByVal Linea2 As String, ByVal Linea3 As String, ByVal Ancho As Integer) As String

        While Len(Linea1) < Ancho * 0.4
            Linea1 += " "
        End While
        While Len(Linea2) < Ancho * 0.3
            Linea2 = " " + Linea2
        End While

        While Len(Linea3) < Ancho * 0.3
            Linea3 = " " + Linea3
        End While

        Dim NuevaLinea As String = Linea1 + Linea2 + Linea3
        ' For an overflow, take Linea1 at 20 characters with Ancho 40: the total is 44, so up to 4
        ' leading spaces are removed from Linea2. Removal stops when Linea2 has no leading space,
        ' so the line can still exceed Ancho.
        If NuevaLinea.Length > Ancho Then

            Dim LineaExcedente As Integer = NuevaLinea.Length - Ancho
            For i = 1 To LineaExcedente
                If Mid(Linea2, 1, 1) = " " Then
                    Linea2 = Mid(Linea2, 2)
                End If
            Next
            NuevaLinea = Linea1 + Linea2 + Linea3

        End If

        Return NuevaLinea
    End Function


    Private Function descripcionCortada() As String

        ' The default text is kept when there is no configuration row or its field is null.
        Dim StrDescripcionCortada As String = msg_Descripcion_Defecto

        Dim DTCONFIG As DataTableReader = Conexion.ConsultaBD_DataTableReader(SQL_Texto_Descripcion)
        If DTCONFIG.Read Then
            If Not IsDBNull(DTCONFIG(Campo_CampoTienda)) Then
                StrDescripcionCortada = DTCONFIG(Campo_CampoTienda)
            End If
        End If

        Return StrDescripcionCortada
    End Function

    Private Function Validar_Ticket(ByVal Ticket As Long) As Boolean
        Return False

    End Function

    Private Function Obtener_RazonSocial_Venta(ByVal Id As Long) As String
        Dim RazonSocial As String = ""


        Dim Where As String = "SELECT * FROM CABECERA_VENTAS WHERE ID = " + CStr(Id)
        Dim DT As DataTableReader = Conexion.ConsultaBD_DataTableReader(Where)
        If DT.Read Then
            ' Returns an empty string when no sale header matches Id or its razon social is null.
            RazonSocial = IIf(IsDBNull(DT(Campo_RazonSocial)), "", DT(Campo_RazonSocial))
        End If


        Return RazonSocial
    End Function

    ''' <summary>
    ''' An empty result here makes DetalleProductosServicios print the default messages.
    ''' </summary>
    Private Function Obtener_ArticulosPagados() As String
        Dim ArticulosPagados As String = ""

        Dim Consulta As String = SQL_Articulos_Pagados
        Dim DT As DataTableReader = Conexion.ConsultaBD_DataTableReader(Consulta)
        If DT.Read Then
            If Not IsDBNull(DT(Campo_Articulos)) Then
                ArticulosPagados = DT(Campo_Articulos)
            End If
        End If

        Return ArticulosPagados
    End Function

    Private Function Formatear_Texto(ByVal Ancho As Integer, ByVal Texto As String) As String
        Dim Resultado As String = ""

        If Texto.Contains(vbCrLf) Then
            ' Splitting on CR leaves the LF of each CRLF at the start of the next piece, and
            ' Partir_Linea removes it. Text holding only lone CRs fails the Contains check and is
            ' wrapped as one piece.
            Dim Lineas() As String = Texto.Split(CChar(vbCr))
            For Each Linea As String In Lineas
                Resultado += Partir_Linea(Ancho, Linea)
            Next
        Else
            Resultado += Partir_Linea(Ancho, Texto)
        End If

        ' Every piece ends in CRLF, and this drops the last one. For "AB" CRLF "CD" with Ancho 10,
        ' the pieces give "AB" CRLF "CD" CRLF, and the result is "AB" CRLF "CD".
        If Resultado.Length > 2 Then
            Resultado = Resultado.Substring(0, Resultado.Length - 2)
        End If

        Return Resultado
    End Function

    Private Function Partir_Linea(ByVal Ancho As Integer, ByVal Texto As String) As String
        Dim Resultado As String = ""

        If Texto.Length > 0 Then
            Dim Posicion As Integer = 1
            ' Only one leading LF is removed. A piece that was just "\n" becomes empty and still
            ' yields a CRLF, so blank lines in stored text survive.
            If Asc(Texto(0)) = 10 Then
                Texto = Texto.Substring(1)
            End If

            ' Chunks use 1-based positions for Mid. For 25 characters with Ancho 10, the output is
            ' characters 1-10, then 11-20, then 21-25. Text exactly Ancho long stays on one line.
            If Texto.Length > Ancho Then
                Resultado = Resultado + Mid(Texto, Posicion, Ancho) + vbCrLf
                Posicion = Ancho + 1
                While Posicion <= Texto.Length
                    If Texto.Substring(Posicion - 1).Length > Ancho Then
                        Resultado = Resultado + Mid(Texto, Posicion, Ancho) + vbCrLf
                        Posicion = Posicion + Ancho
                    Else
                        Resultado = Resultado + Texto.Substring(Posicion - 1) + vbCrLf
                        Posicion = Texto.Length + 1
                    End If
                End While
            Else
                Resultado = Resultado + Texto + vbCrLf
            End If
        End If

        Return Resultado
    End Function

    Private Function Obtener_ArticulosDevueltos() As String
        Dim ArticulosDevueltos As String = ""

        ' Mirrors Obtener_ArticulosPagados for returns. An empty result makes
        ' DetalleProductosServiciosNC print the default return messages.
        Dim Consulta As String = SQL_Articulos_Devueltos
        Dim DT As DataTableReader = Conexion.ConsultaBD_DataTableReader(Consulta)
        If DT.Read Then
            If Not IsDBNull(DT(Campo_Articulos)) Then
                ArticulosDevueltos = DT(Campo_Articulos)
            End If
        End If

        Return ArticulosDevueltos
    End Function


End Class
