' Builds the fixed-width text blocks of a printed receipt: footer legends, item lines, free
' description lines and a title and data block. Each function queries through the shared cn
' connection, walks a DataTableReader and joins lines ending in vbCrLf. The two item functions
' share one layout, with the price right-aligned to the length of a reference string and the
' description padded or cut to fill the rest of longGuiones. soloGravadoDolar switches that price
' column to two amounts, and cn must be set before any function here runs.
Imports System.Data.SqlClient
Imports System.Math
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Connection used by every query in these functions; a Nothing value makes each of them throw
    ''' on its first query.
    ''' </summary>
    Private cn As ConexionNet
    Private ancho As Integer
    ''' <summary>
    ''' When True, item lines print a second formatted amount in front of the padded price and use a
    ''' different reference width for the price column.
    ''' </summary>
    Private soloGravadoDolar As Boolean

    ''' <summary>
    ''' Builds the footer from a header string fitted to longGuiones, every non-blank legend row,
    ''' the first row of four single-value queries, then three labelled lines and a closing dash
    ''' line.
    ''' </summary>
    Private Function cargarLeyendasPie(ByVal longGuiones As Integer, ByVal idComprobante As Long, ByVal fecha As System.DateTime, ByVal dato1 As String, ByVal dato2 As String, ByVal datoReemplazo As String) As String
        Dim texto As String = ajustarTexto(Constantes.ObtenerCadena(57268), longGuiones)

        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(Constantes.ObtenerCadena(56884))
        ' Every row is fitted by ajustarTexto, and rows that trim to nothing are skipped so empty
        ' legends leave no blank lines.
        While dr.Read
            Dim linea As String = ajustarTexto(dr(Constantes.ObtenerCadena(55819)), longGuiones)
            If Trim(linea).Length > 0 Then
                texto += linea & vbCrLf
            End If
        End While
        texto += vbCrLf

        ' This and the next three queries read only their first row; a missing row, a null value
        ' or a whitespace-only result adds nothing. The reader variable is reused for each query.
        dr = cn.ConsultaBD_DataTableReader(Constantes.ObtenerCadena(56218))
        If (dr.Read) Then
            If Not IsDBNull(dr(Constantes.ObtenerCadena(55819))) Then
                ' Variables in the stored text are filled in for this comprobante before it is
                ' appended.
                Dim linea As String = reemplazarVariablesTexto(dr(Constantes.ObtenerCadena(55819)), idComprobante, 2, False, False, False, False)
                If linea.Trim.Length > 0 Then
                    texto += linea & vbCrLf
                End If
            End If
        End If

        dr = cn.ConsultaBD_DataTableReader(Constantes.ObtenerCadena(56370))
        If (dr.Read) Then
            If Not IsDBNull(dr(Constantes.ObtenerCadena(55819))) Then
                Dim linea As String = reemplazarVariablesTexto(dr(Constantes.ObtenerCadena(55819)), idComprobante, 2, False, False, False, False)
                If linea.Trim.Length > 0 Then
                    texto += linea & vbCrLf
                End If
            End If
        End If

        dr = cn.ConsultaBD_DataTableReader(Constantes.ObtenerCadena(56465))
        If (dr.Read) Then
            If Not IsDBNull(dr(Constantes.ObtenerCadena(55819))) Then
                Dim linea As String = reemplazarVariablesTexto(dr(Constantes.ObtenerCadena(55819)), idComprobante, 2, False, False, False, False)
                If linea.Trim.Length > 0 Then
                    texto += linea & vbCrLf
                End If
            End If
        End If

        dr = cn.ConsultaBD_DataTableReader(Constantes.ObtenerCadena(57024))
        If (dr.Read) Then
            If Not IsDBNull(dr(Constantes.ObtenerCadena(55819))) Then
                Dim linea As String = reemplazarVariablesTexto(dr(Constantes.ObtenerCadena(55819)), idComprobante, 2, False, False, False, False)
                If linea.Trim.Length > 0 Then
                    texto += linea & vbCrLf
                End If
            End If
        End If

        ' ToShortDateString follows the current culture's short date pattern.
        texto += Constantes.ObtenerCadena(57195) & fecha.ToShortDateString & vbCrLf

        texto += Constantes.ObtenerCadena(57228) & dato1 & vbCrLf

        texto += Constantes.ObtenerCadena(57247) & dato2 & vbCrLf
        ' Replace covers all the text built so far, including dato1 and dato2, so the marker is
        ' wrapped around datoReemplazo wherever it appears; the closing string and dash line are
        ' added afterwards and are not touched.
        texto = Replace(texto, Constantes.ObtenerCadena(56824), Constantes.ObtenerCadena(57319) & datoReemplazo & Constantes.ObtenerCadena(57336))

        texto += Constantes.ObtenerCadena(49211)

        texto += lineaGuiones(longGuiones) & vbCrLf

        Return texto

    End Function

    ''' <summary>
    ''' Metodo para carga el detalle de los articulos al ticket.
    ''' </summary>
    ''' <param name="longGuiones"></param>
    ''' <param name="idComprobante"></param>
    ''' <param name="cantDecimales"></param>
    ''' <returns></returns>
    Private Function cargarDetalleArticulos(ByVal longGuiones As Integer, ByVal idComprobante As Integer, ByVal cantDecimales As Integer, ByVal esFacturaA As Boolean, Optional ByVal esFacturaCreditoDiferido As Boolean = False) As String
        ' Returns one line per item row, price right-aligned and description left-aligned, each
        ' aimed at longGuiones characters.
        Dim texto As String = ""

        ' A negative id skips the query and emits a single placeholder line laid out in the same
        ' columns.
        If idComprobante > -1 Then
            Dim tabla1 As String = Constantes.ObtenerCadena(10649)
            Dim tabla2 As String = Constantes.ObtenerCadena(13545)
            Dim tabla3 As String = Constantes.ObtenerCadena(14243)

            If esFacturaA Then
                tabla1 = Constantes.ObtenerCadena(11540)
                tabla2 = Constantes.ObtenerCadena(15250)
                tabla3 = Constantes.ObtenerCadena(14819)
            End If

            ' Checked last, so a deferred-credit invoice uses its own three tables even when
            ' esFacturaA is also True.
            If esFacturaCreditoDiferido Then
                tabla1 = Constantes.ObtenerCadena(37925)
                tabla2 = Constantes.ObtenerCadena(49180)
                tabla3 = Constantes.ObtenerCadena(15227)
            End If

            ' The query is built by concatenating table names and the id; tabla2 and tabla3 are
            ' joined to tabla1 and filtered by the comprobante id.
            Dim sql As String = Constantes.ObtenerCadena(49721) & tabla2 & Constantes.ObtenerCadena(57353) & tabla2 & Constantes.ObtenerCadena(14537) & tabla1 & Constantes.ObtenerCadena(15352) & tabla2 & Constantes.ObtenerCadena(2222) & tabla3 & Constantes.ObtenerCadena(14603) & tabla1 & Constantes.ObtenerCadena(49983) & tabla3 & Constantes.ObtenerCadena(14603) & CStr(idComprobante)

            Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(sql)

            While dr.Read

                ' Both columns are converted to Double, so a DBNull value throws an
                ' InvalidCastException and stops the whole listing.
                Dim precioCantidad As Double = dr(Constantes.ObtenerCadena(14230))
                Dim totalConIva As Double = dr(Constantes.ObtenerCadena(50014))

                'si tengo QUE MOSTRAR EL PRECIO SIN NADA, CON DECIMALES.
                Dim precioFinalFormateado As String = FormatNumber(precioCantidad, cantDecimales)

                ' For Factura A, the same prefix is added to the price here and to the description
                ' further down.
                If esFacturaA Then
                    precioFinalFormateado = Constantes.ObtenerCadena(12366) & precioFinalFormateado
                End If

                If soloGravadoDolar Then

                    ' Left-pads by prepending the pad string until the length reaches that of the
                    ' reference string; a price already that long gets no padding and pushes the
                    ' column.
                    Do Until precioFinalFormateado.Length >= Constantes.ObtenerCadena(57517).Length
                        precioFinalFormateado = Constantes.ObtenerCadena(12931) & precioFinalFormateado
                    Loop

                    ' The tax-inclusive total goes in front of the padded price with no separator
                    ' between them.
                    precioFinalFormateado = FormatNumber(totalConIva, cantDecimales) & precioFinalFormateado

                Else

                    Do Until precioFinalFormateado.Length >= Constantes.ObtenerCadena(57534).Length
                        precioFinalFormateado = Constantes.ObtenerCadena(12931) & precioFinalFormateado
                    Loop
                    ' Outside dollar mode, one extra pad string is added after the width is
                    ' reached.
                    precioFinalFormateado = Constantes.ObtenerCadena(12931) & precioFinalFormateado

                End If

                ' These checks run after padding, so a replacement text replaces the whole price
                ' column unpadded; the last check blanks it, and the description then gets the
                ' full width.
                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57559) _
                    Or dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57564) Then
                    precioFinalFormateado = Constantes.ObtenerCadena(57571)
                End If

                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57598) _
                    Or dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57605) Then
                    precioFinalFormateado = Constantes.ObtenerCadena(57616)
                End If

                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57643) Then
                    precioFinalFormateado = ""
                End If

                'OBTENGO LOS DOS PRIMEROS PARRAFOS DE LA DESCRIPCION DEL PRODUCTO.
                Dim descripcionConDos_Lineas As String = dr(Constantes.ObtenerCadena(3664)) & Constantes.ObtenerCadena(12931) & dr(Constantes.ObtenerCadena(14100))

                If esFacturaA Then
                    descripcionConDos_Lineas = Constantes.ObtenerCadena(12366) & descripcionConDos_Lineas
                End If

                'LUEGO RECORTO LA DESCRIPCION PARA QUE CAIGA CON EL VALOR QUE ESTOY PASANDO DE LONGITUD PARA EL RECORTE.
                If descripcionConDos_Lineas.Length > longGuiones - precioFinalFormateado.Length Then

                    descripcionConDos_Lineas = descripcionConDos_Lineas.Substring(0, longGuiones - precioFinalFormateado.Length - 3) & Constantes.ObtenerCadena(57648)
                Else

                    ' A short description is padded on the right until it fills the space left by
                    ' the price.
                    While descripcionConDos_Lineas.Length < longGuiones - precioFinalFormateado.Length
                        descripcionConDos_Lineas = descripcionConDos_Lineas & Constantes.ObtenerCadena(12931)
                    End While

                End If

                'lo agrego al final:
                precioFinalFormateado = descripcionConDos_Lineas & precioFinalFormateado

                'Agrego a texto en conjunto.
                texto += precioFinalFormateado & vbCrLf

            End While

        Else
            ' Placeholder line: a start string is padded to the price column width (with a prefix
            ' in dollar mode), then a leading text is padded to fill the rest of the line.
            Dim cat As String = Constantes.ObtenerCadena(49693)
            If soloGravadoDolar Then
                Do Until cat.Length >= Constantes.ObtenerCadena(57517).Length
                    cat = Constantes.ObtenerCadena(12931) & cat
                Loop
                cat = Constantes.ObtenerCadena(57655) & cat
            Else
                Do Until cat.Length >= Constantes.ObtenerCadena(57534).Length
                    cat = Constantes.ObtenerCadena(12931) & cat
                Loop
            End If

            Dim dato As String = Constantes.ObtenerCadena(57668)
            Do While dato.Length < longGuiones - cat.Length
                dato = dato & Constantes.ObtenerCadena(12931)
            Loop

            cat = dato & cat
            texto += cat & vbCrLf
        End If

        Return texto

    End Function

    ''' <summary>
    ''' Same line layout as cargarDetalleArticulos but with one fixed query, no Factura A prefix,
    ''' and an empty result for a negative id.
    ''' </summary>
    Private Function cargarDetalleComprobante(ByVal longGuiones As Integer, ByVal idComprobante As Integer, ByVal cantDecimales As Integer) As String
        Dim texto As String = ""

        'ESTA PREPARADO PARA CALCULAR PRECIO SIN IVA Y CON IVA.
        If idComprobante > -1 Then
            Dim sql As String = Constantes.ObtenerCadena(57689) & CStr(idComprobante)


            Dim dr As DataTableReader

            dr = cn.ConsultaBD_DataTableReader(sql)

            While dr.Read

                ' The raw column value goes straight to FormatNumber, so a non-numeric or null
                ' value throws here.
                Dim PrecioCantidad As String = FormatNumber(dr(Constantes.ObtenerCadena(14230)), cantDecimales)


                If soloGravadoDolar Then
                    Do Until PrecioCantidad.Length >= Constantes.ObtenerCadena(57517).Length
                        PrecioCantidad = Constantes.ObtenerCadena(12931) & PrecioCantidad
                    Loop
                    PrecioCantidad = FormatNumber(dr(Constantes.ObtenerCadena(50014)), cantDecimales) & PrecioCantidad

                Else

                    Do Until PrecioCantidad.Length >= Constantes.ObtenerCadena(57534).Length
                        PrecioCantidad = Constantes.ObtenerCadena(12931) & PrecioCantidad
                    Loop
                    PrecioCantidad = Constantes.ObtenerCadena(12931) & PrecioCantidad

                End If

                ' The same overrides as in cargarDetalleArticulos; the last matching one wins.
                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57559) _
                    Or dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57564) Then
                    PrecioCantidad = Constantes.ObtenerCadena(57571)
                End If

                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57598) _
                    Or dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57605) Then
                    PrecioCantidad = Constantes.ObtenerCadena(57616)
                End If

                If dr(Constantes.ObtenerCadena(50043)) = Constantes.ObtenerCadena(57643) Then
                    PrecioCantidad = ""
                End If


                Dim cat As String = dr(Constantes.ObtenerCadena(3664)) & Constantes.ObtenerCadena(12931) & dr(Constantes.ObtenerCadena(14100))


                ' Same truncation rule: the cut length is longGuiones minus the price length minus
                ' 3, followed by the suffix string.
                If cat.Length > longGuiones - PrecioCantidad.Length Then

                    cat = cat.Substring(0, longGuiones - PrecioCantidad.Length - 3)

                    cat = cat + Constantes.ObtenerCadena(57648)
                Else
                    Do While cat.Length < longGuiones - PrecioCantidad.Length
                        cat = cat & Constantes.ObtenerCadena(12931)
                    Loop
                End If

                PrecioCantidad = cat + PrecioCantidad
                texto += PrecioCantidad + vbCrLf

            End While
        End If
        Return texto

    End Function

    ''' <summary>
    ''' Agrega un array de strings (con la descripcion que se necesite), una por linea.
    ''' </summary>
    ''' <param name="longGuiones">Ancho total. Tiene que tener el mismo que la cabeceras</param>
    ''' <param name="descripciones"></param>
    ''' <returns></returns>
    Private Function cargarDescripciones(ByVal longGuiones As Integer, ByVal descripciones As List(Of String)) As String

        Dim texto As String = ""

        For Each f As String In descripciones
            texto += f & vbCrLf
        Next


        texto += lineaGuiones(longGuiones) & vbCrLf

        Return texto

    End Function

    ''' <summary>
    ''' Splits the query rows into two lines. Rows whose type column matches the value go to the
    ''' title, and all others go to the data line.
    ''' </summary>
    Private Function cargarTituloYDatos(ByVal longGuiones As Integer, ByVal idComprobante As Long) As String
        Dim texto As String = ""

        Dim cTitulo As String = Constantes.ObtenerCadena(57889)
        Dim cDatos As String = Constantes.ObtenerCadena(57906)
        Dim sql = Constantes.ObtenerCadena(57925) & CStr(idComprobante)

        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(sql)
        While dr.Read


            If dr(Constantes.ObtenerCadena(58065)) = Constantes.ObtenerCadena(24168) Then
                ' Texts are joined with no separator, so the row order from the query decides the
                ' reading order.
                cTitulo &= dr(Constantes.ObtenerCadena(58086))
            Else
                cDatos &= dr(Constantes.ObtenerCadena(58086))

            End If
        End While

        ' Both lines are always emitted; with no rows each holds only its starting string.
        texto += cTitulo & vbCrLf

        texto += cDatos & vbCrLf

        Return texto
    End Function


End Class
