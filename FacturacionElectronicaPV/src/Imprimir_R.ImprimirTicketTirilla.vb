' Builds receipt text and sends it to a raw printer, and reads single settings from the database.
' ImprimirTicket either hands off to cf3374622dd7e9b6247f28766f02a44c5 when
' c58a7cbacdbedd0a85a67fdf0c4b1d658 is set, or joins the header, per-tax lines and closing section
' and passes them to ImprimirTextoTirilla. ImprimirTextoTirilla prints an optional image first,
' then the text, then either the non-fiscal routine or a cut. Each query helper reads one row
' through the shared conexionDatos field, closes the reader, and falls back to a default when
' there is no row or the value is DBNull.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Partial Public Class Imprimir_R

    ''' <summary>
    ''' Fields shared by the partial class. conexionDatos is used without a null check, so it must
    ''' be assigned before any query helper runs.
    ''' </summary>
    Private imagenImprimir As Image, conexionDatos As ConexionNet, _
                decimalesImpresion As Integer, c58a7cbacdbedd0a85a67fdf0c4b1d658 As Boolean, cuadroImagen As PictureBox, _
                c1dd50ecda2d05c81ce1f553fa911df8b As Integer, c221b079498817c80b0a7acb037b3540f As String

    Private Function ObtenerValorConsulta() As String
        Dim valor As String = "VALOR_POR_DEFECTO"
        Dim tabla As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("CONSULTA_VALOR")
        If tabla.Read = True Then
            ' IIf evaluates both branches, so the column is read even when it is NULL; the Object
            ' result is converted to String on assignment.
            valor = IIf(IsDBNull(tabla("CAMPO_VALOR")), "VALOR_POR_DEFECTO", tabla("CAMPO_VALOR"))
        End If
        tabla.Close()
        Return valor
    End Function

    '**************************************************************************************
    ' Imprime la tirilla entera en la impresora
    '**************************************************************************************
    Private Sub ImprimirTextoTirilla(cadena As String, impresora As String, secuenciaCorte As String, _
                                    esNoFiscal As Boolean, Optional numVenta As Long = -1, _
                                    Optional imagen As System.Drawing.Image = Nothing, Optional opcionImagen As Integer = 0)

        ' The image goes out before the text, so it prints above it.
        If Not IsNothing(imagen) Then
            ImprimirImagen(impresora, imagen)
        End If

        ' The string goes to the printer unformatted, so cadena must already contain its own line
        ' breaks.
        RawPrinterHelper.SendStringToPrinter(impresora, cadena)

        If esNoFiscal Then
            ' -1 is the default for "no sale number given" and is replaced with 9999 before the
            ' call.
            If numVenta = -1 Then numVenta = 9999
            ca85dcfdd28bfd56a73ae9d1c10e405c0(impresora, numVenta)
        Else
            ' The fiscal path cuts only when a sequence is configured. An empty string, such as
            ' obtenerSecuenciaCorte returns when nothing is found, means no cut.
            If secuenciaCorte.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        End If

    End Sub

    Private Sub ImprimirTirillaImagen(cadena As String, impresora As String, secuenciaCorte As String, _
                                    esNoFiscal As Boolean, Optional numVenta As Long = -1, _
                                    Optional imagen As System.Drawing.Image = Nothing, Optional opcionImagen As Integer = 0)

        ' Text and image are printed together in one call. When no image is given, nothing is
        ' printed at all.
        If Not IsNothing(imagen) Then
            ImprimirTexto_Imagen(impresora, imagen, opcionImagen, cadena)
        End If

    End Sub
    ''' <summary>
    ''' Defaults to active. Only the stored value "False" turns it off; a missing row, NULL or any
    ''' other value returns True.
    ''' </summary>
    Private Function FacturacionElectronicaActiva() As Boolean
        Dim devolver As Boolean = True
        Dim Tabla As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("SELECT TOP 1 FACTELECTRPV FROM TIENDAS")
        If Tabla.Read = True Then
            If Not IsDBNull(Tabla("FACTELECTRPV")) Then devolver = IIf(Tabla("FACTELECTRPV") = "False", False, True)
        End If
        Tabla.Close()
        Return devolver
    End Function

    '**************************************************************************************
    ' Función que imprime el texto
    '**************************************************************************************
    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, _
                             entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional preticket As Boolean = False, Optional Abono As Boolean = False, _
                              Optional albaran As Boolean = False)
        '*******************************************************************************************************
        ' modificamos la forma en que se lanza en tactil la impresion del ticket no compatible
        If c58a7cbacdbedd0a85a67fdf0c4b1d658 = True Then
            Dim tipo As String = "Tiq25"

            ' Later checks override earlier ones, so preticket wins over albaran, and albaran wins
            ' over Abono. For example, Abono and albaran both True gives "Alb25".
            If Abono = True Then tipo = "Abo25"
            If albaran = True Then tipo = "Alb25"
            If preticket = True Then tipo = "Tim25"

            Dim bitmap As Image = Nothing

            ' Without a picture box, Nothing is passed as the image.
            If Not IsNothing(cuadroImagen) Then
                bitmap = cuadroImagen.Image
            End If
            ' CInt throws OverflowException for sale numbers outside the Integer range.
            cf3374622dd7e9b6247f28766f02a44c5(impresora, numCaracteres, secuenciaCorte, CInt(numVenta), tipo, entrega, cambio, bitmap)
            '_______________________________________________________________________________________________________
            Exit Sub
        End If
        '*******************************************************************************************************
        Dim es_no_fiscal As Boolean = ca7d55d54b0c6039bf4109fc8363dc30c()

        ' The last argument of the first two calls is False. The closing section also receives the
        ' albaran flag and the entrega/cambio amounts.
        Dim datosTicket As String = CabeceraDocumento(numCaracteres, numVenta, decimalesImpresion, Abono, False) _
                                  & LineasPorImpuesto(numCaracteres, numVenta, decimalesImpresion, Abono, False) _
                                  & c45d6d053877f079959045e28163f71c7(numCaracteres, numVenta, decimalesImpresion, Abono, albaran, entrega, cambio)

        ' Non-fiscal tickets get no "Total Iva incluido" line.
        If Not es_no_fiscal Then
            datosTicket = datosTicket & vbNewLine & "Total Iva incluido"
            If Abono Then datosTicket = datosTicket & vbNewLine & "Total Iva incluido"
        End If

        ' With an empty printer name, the ticket is built, queries included, but never sent.
        If impresora.Length > 0 Then
            ImprimirTextoTirilla(datosTicket, impresora, secuenciaCorte, es_no_fiscal, numVenta)
        Else
        End If

    End Sub

    ''' <summary>
    ''' Returns the next index for the order: MAX(INDICE)+1, or 1 when the order has no rows. For
    ''' example, a maximum of 3 gives 4.
    ''' </summary>
    Public Function obtenerIndiceEnvioCocina(numpedido As Long) As Integer
        Dim indice As Integer = 1
        Dim qry As String = "SELECT MAX(INDICE) AS INDICE FROM ENVIOSPREPARACIONPEDIDO WHERE NUMPEDIDO = " & numpedido
        Dim tabla As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(qry)

        If tabla.Read = True Then
            If Not IsDBNull(tabla("INDICE")) Then
                indice = tabla("INDICE") + 1
            End If
        End If
        tabla.Close()
        Return indice
    End Function

    ''' <summary>
    ''' Computes MAX(ID)+1 the same way, but holds the result in an Integer before widening it to
    ''' Long.
    ''' </summary>
    Public Function obtenerIdEnvioCocina(numpedido As Long) As Long
        Dim indice As Integer = 1
        Dim qry As String = "SELECT MAX(ID) AS ID FROM ENVIOSPREPARACIONPEDIDO WHERE NUMPEDIDO = " & numpedido
        Dim tabla As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(qry)

        If tabla.Read = True Then
            If Not IsDBNull(tabla("ID")) Then
                indice = tabla("ID") + 1
            End If
        End If
        tabla.Close()
        Return indice
    End Function

    ''' <summary>
    ''' Empty body; calling it has no effect.
    ''' </summary>
    Public Sub GuardarEnvioCocina()
    End Sub

    Public Function obtenerSecuenciaCorte(zona As Long) As String

        ' Single quotes in the terminal value are doubled so it stays inside the SQL literal. When
        ' several rows match, the one with the newest FECHAHORA wins.
        Dim query As String = "SELECT TOP 1 SECUENCIA_CORTE FROM ENTORNOS WHERE ZONA = " & zona & " AND TERMINAL = '" & Replace(c221b079498817c80b0a7acb037b3540f, "'", "''") & "' ORDER BY FECHAHORA Desc"
        Dim tabla As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(query)
        Dim nombre As String = ""
        If tabla.Read = True Then
            nombre = IIf(IsDBNull(tabla("SECUENCIA_CORTE")), "", tabla("SECUENCIA_CORTE"))
        End If
        tabla.Close()
        Return nombre
    End Function

End Class
