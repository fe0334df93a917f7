' Builds the plain-text invoice ticket and prints images to a named printer. TextoTicketFactura
' reads configuration, company and master rows through conexionDatos and appends aligned blocks,
' with footer text coming from ObtenerPieFactura1. ImprimirImagen stores the image in
' imagenImprimir before calling Print, so the PrintPage handler can draw it; that field is the
' state the two share. The remaining helpers pad or trim strings to a character width, or read one
' configuration value and fall back to a default when the row or column is missing.
Partial Public Class Imprimir_T

    ''' <summary>
    ''' Must be assigned before the print event fires, because ImprimirImagen_PrintPage reads its
    ''' Width and draws it.
    ''' </summary>
    Private imagenImprimir As Image  'clase imagen to print


    ' *********************************************************************************
    ' Formato ticket

    Private Function TextoTicketFactura(ByVal ancho As Integer,
                               ByVal numero As Long) As String

        ' The ticket is built top to bottom: company header, total block, invoice number, footer,
        ' an optional cancellation mark, then trailing padding lines.
        Dim nombreFantasia As String = ""


        Dim ticket As String = ""

        Dim drDatos As DataTableReader

        'Nombre Fantasía
        drDatos = conexionDatos.ConsultaBD_DataTableReader("SELECT Empresa_fantas FROM Configuraciones")

        ' Only the first Configuraciones row is read, and a null name becomes an empty string.
        If drDatos.Read Then

            nombreFantasia = IIf(IsDBNull(drDatos("Empresa_fantas")), "", drDatos("Empresa_fantas"))

        End If
        drDatos.Close()


        drDatos = conexionDatos.ConsultaBD_DataTableReader("SELECT EmpresasID FROM Empresas")

        Dim resaltado As Boolean

        ' When Empresas has no rows, the whole header block is skipped and the ticket starts with
        ' the text appended after it.
        If drDatos.Read Then


            ' The value is converted to Boolean, so any nonzero id sets resaltado to True, and
            ' that flag goes to every header line.
            resaltado = drDatos("EmpresasID")

            'Nombre
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_Nombre")), "", drDatos("Empresas_Nombre")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            'domicilio
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_domicilio")), "", drDatos("Empresas_domicilio")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            'Ubicacion
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_Ubicacion")), "", drDatos("Empresas_Ubicacion")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            'Telefono
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_Telefono1")), "", drDatos("Empresas_Telefono1")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            'Cuit
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_CUIT")), "", drDatos("Empresas_CUIT")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            'IngB
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_Ingresos")), "", drDatos("Empresas_Ingresos")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)
            'Inicio Actividades
            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("Empresas_Inicio_actividades")), "", drDatos("Empresas_Inicio_actividades")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

            ticket &= AlinearEnAncho(IIf(IsDBNull(drDatos("")), "", drDatos("")), ancho, resaltado, Windows.Forms.HorizontalAlignment.Left)

        End If
        drDatos.Close()

        ticket &= c679cf273b86a88113767c4ae289848e9


        '*********************
        drDatos = conexionDatos.ConsultaBD_DataTableReader("SELECT m_Total, m_Fec_cancelacion FROM Maestro WHERE Maestro_tipo like 'FT%'  And m_Numero=" & numero)
        ' These defaults remain when no FT% row matches numero, so the total prints as zero and
        ' the 1900-01-01 value acts as the "not cancelled" sentinel tested further down.
        Dim total As Double = 0
        Dim fechaCancelacion As DateTime = New DateTime(1900, 1, 1)
        If drDatos.Read Then

            total = drDatos("m_Total")
            fechaCancelacion = drDatos("m_Fec_cancelacion")

        End If
        drDatos.Close()
        ticket &= AlinearIzquierdaAncho("            TOTAL:", ancho) & c679cf273b86a88113767c4ae289848e9

        Dim separador As String = "Subtotal"

        ticket &= AlinearIzquierdaAncho(separador, ancho) & c679cf273b86a88113767c4ae289848e9

        ticket &= AlinearIzquierdaAncho("Tel:", ancho) & c679cf273b86a88113767c4ae289848e9

        ' The total is formatted with decimalesImpresion decimals and culture grouping, for
        ' example 1234.5 with 2 decimals becoming "1,234.50" under an English culture.
        Dim totalFormateado As String = FormatNumber(total, decimalesImpresion)
        ' The target width is the length of "Subtotal" minus two, that is 8 - 2 = 6 characters.
        totalFormateado = AlinearIzquierdaAncho(totalFormateado, separador.Length - 2)
        totalFormateado = "" & totalFormateado & ""
        ticket &= AlinearIzquierdaAncho(totalFormateado, ancho) & c679cf273b86a88113767c4ae289848e9

        ticket &= AlinearIzquierdaAncho("Tel:", ancho) & c679cf273b86a88113767c4ae289848e9
        ticket &= AlinearIzquierdaAncho(separador, ancho) & c679cf273b86a88113767c4ae289848e9
        ticket &= AlinearIzquierdaAncho("Factura: " & numero, ancho) & c679cf273b86a88113767c4ae289848e9

        Dim pieFactura As String = ObtenerPieFactura1()


        ' An empty configured footer selects the fixed text built from nombreFantasia; otherwise
        ' the footer is passed to AjustarTexto with the ticket width.
        If pieFactura.Length = 0 Then
            ticket &= ""
            ticket &= ""
            ticket &= "IVA RESPONSABLE INSCRIPTO C.U.I.T.: " & nombreFantasia & c679cf273b86a88113767c4ae289848e9
            ticket &= c679cf273b86a88113767c4ae289848e9
            ticket &= ""
        Else
            ticket &= AjustarTexto(ancho, pieFactura)

        End If
        ticket &= c679cf273b86a88113767c4ae289848e9


        ' Only dates later than the sentinel count as cancelled.
        If fechaCancelacion > New DateTime(1900, 1, 1) Then
            ticket &= ""
            ticket &= "ANULADO " & vbCrLf & DateTime.Now.ToShortDateString & " " & fechaCancelacion & ""
        End If


        ' Extra lines are added once per unit returned by c6242f4d18b3e9bf8e52395e3919b39c9, and a
        ' result of zero or less adds none.
        For i As Integer = 1 To c6242f4d18b3e9bf8e52395e3919b39c9()
            ticket &= c679cf273b86a88113767c4ae289848e9
        Next

        Return ticket
    End Function

    ''' <summary>
    ''' Returns ancho underscores, for example "_____" for 5, and an empty string when ancho is zero
    ''' or negative.
    ''' </summary>
    Private Function LineaSubrayada(ByVal ancho As Integer) As String
        Dim linea As String = ""
        While linea.Length < ancho
            linea &= "_"
        End While

        Return linea
    End Function

    ''' <summary>
    ''' Cuts text to its first ancho characters and leaves shorter text unchanged.
    ''' </summary>
    Private Function RecortarTexto(ByVal texto As String, ByVal ancho As Integer) As String
        If texto.Length > ancho Then
            Return texto.Substring(0, ancho)
        Else
            Return texto
        End If
    End Function

    ''' <summary>
    ''' The left column is padded on the right to 40% of ancho, and the centre and right columns are
    ''' padded on the left to 30% each. The comparisons use fractional widths, so with ancho 32 the
    ''' column widths become 13, 10 and 10, giving 33. The check below then drops one leading space
    ''' from centro to get back to 32. Text already longer than its share is never cut.
    ''' </summary>
    Private Function TresColumnasProporcionales(ByVal izquierda As String, ByVal centro As String, ByVal derecha As String, ByVal ancho As Integer) As String


        While Len(izquierda) < (ancho * 0.4)
            izquierda &= " "
        End While

        While Len(centro) < (ancho * 0.3)
            centro = " " & centro
        End While


        While Len(derecha) < (ancho * 0.3)
            derecha = " " & derecha
        End While

        Dim resultado As String = (izquierda & centro) & derecha

        If (Len((resultado)) > ancho) Then
            If (" " = Mid(centro, 1, 1)) Then
                centro = Mid(centro, 2)
            End If
            resultado = izquierda & centro & derecha
        End If

        Return resultado
    End Function
    ''' <summary>
    ''' Returns "CAMBIAR_CLAVE" unless Configuraciones has a non-null value in the column.
    ''' </summary>
    Private Function ObtenerCancelarUltimo() As String
        Dim clave As String = "CAMBIAR_CLAVE"

        Dim drConfig As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("SELECT Config_Facturacion_cancelarUltimo FROM Configuraciones")
        If drConfig.Read Then
            If Not IsDBNull(drConfig("Config_Facturacion_cancelarUltimo")) Then
                clave = drConfig("Config_Facturacion_cancelarUltimo")
            End If
        End If
        drConfig.Close()

        Return clave
    End Function

    ''' <summary>
    ''' Returns True only when the matching row exists and its checksum column is non-null and
    ''' greater than zero.
    ''' </summary>
    Private Function TieneChecksumIntegridad(ByVal numero As Long) As Boolean
        Dim tieneChecksum As Boolean = False
        ' se verifica que si tiene integrigy_checksum se imprime, verificacion de cadena
        Dim drChecksum As DataTableReader = conexionDatos.ConsultaBD_DataTableReader("select m_factura_recibo_integrity_checksum from maestro where m_numero=" & numero)
        If drChecksum.Read Then
            If Not IsDBNull(drChecksum.Item("m_factura_recibo_integrity_checksum")) AndAlso (drChecksum.Item("m_factura_recibo_integrity_checksum") > 0) Then tieneChecksum = True
        End If
        drChecksum.Close()
        Return tieneChecksum
    End Function

    ''' <summary>
    ''' An empty result tells TextoTicketFactura to use its fixed footer instead.
    ''' </summary>
    Private Function ObtenerPieFactura1() As String

        Dim texto As String = ""

        Dim consulta As String = "SELECT Config_Facturacion_pie_factura_1 FROM Configuraciones"
        Dim drConfig As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(consulta)
        If drConfig.Read Then
            If Not IsDBNull(drConfig("Config_Facturacion_pie_factura_1")) Then
                texto = drConfig("Config_Facturacion_pie_factura_1")
            End If
        End If
        drConfig.Close()


        Return texto
    End Function

    ''' <summary>
    ''' Returns an empty string when there is no row or the column is null.
    ''' </summary>
    Private Function ObtenerEncabezado2() As String

        Dim texto As String = ""

        Dim consulta As String = "SELECT Config_Facturacion_encabezado_2 FROM Configuraciones"
        Dim drConfig As DataTableReader = conexionDatos.ConsultaBD_DataTableReader(consulta)
        If drConfig.Read Then
            If Not IsDBNull(drConfig("Config_Facturacion_encabezado_2")) Then
                texto = drConfig("Config_Facturacion_encabezado_2")
            End If
        End If
        drConfig.Close()


        Return texto
    End Function

    ''' <summary>
    ''' Centres the image horizontally at the top of the page, for example a printable width of 280
    ''' and an image width of 200 giving x = 40. HasMorePages is left False, so a single page
    ''' prints.
    ''' </summary>
    Private Sub ImprimirImagen_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim posicionX As Single = e.PageSettings.PrintableArea.Width / 2 - imagenImprimir.Width / 2
        e.Graphics.DrawImage(imagenImprimir, posicionX, 0.0F)
    End Sub

    ''' <summary>
    ''' An empty printer name shows a notice. A name containing "ninguna" in any letter case prints
    ''' nothing and shows no message.
    ''' </summary>
    Public Sub ImprimirImagen(ByVal impresora As String, ByVal _imagen As Image)

        If impresora.Length > 0 Then
            If Not LCase(impresora).Contains("ninguna") Then
                Dim documento As New Drawing.Printing.PrintDocument
                documento.PrinterSettings.PrinterName = impresora
                ' StandardPrintController prints without showing the status dialog that the
                ' default controller displays.
                documento.PrintController = New Drawing.Printing.StandardPrintController

                ' The image is assigned before Print so the PrintPage handler sees it.
                imagenImprimir = _imagen
                Dim papelAImprimir As New System.Drawing.Printing.PaperSource
                papelAImprimir.SourceName = "Predeterminada"
                papelAImprimir.RawKind = 276
                documento.DefaultPageSettings.PaperSource = papelAImprimir

                ' Each call creates a new document and attaches the handler to it, so handlers
                ' never stack on one document.
                AddHandler documento.PrintPage, AddressOf ImprimirImagen_PrintPage

                documento.Print()
            End If
        Else
            MsgBox("Aviso! No hay impresora configurada para este punto de venta, comuniquese con el administrador.", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Text longer than ancho is cut to ancho; shorter text is padded on the left. For example,
    ''' "12345" with 3 gives "123", and "7" with 3 gives "  7".
    ''' </summary>
    Private Function AlinearDerechaRecortado(ByVal texto As String, ByVal ancho As Integer) As String
        'recorto la cadena original si es necesario
        Dim resultado As String = ""
        Dim largo As Integer = texto.Length
        If largo > ancho Then
            Dim sobrante As Integer = largo - ancho
            resultado = texto.Remove(ancho, sobrante)
        Else
            resultado = texto
        End If
        largo = ancho - resultado.Length
        For i As Integer = 1 To largo
            resultado = " " & resultado
        Next

        Return resultado
    End Function

    ''' <summary>
    ''' Pads valor on the left until label and value together fill ancho, for example ancho 10,
    ''' "Total" and "5" giving "Total    5". Values that are already longer are not trimmed.
    ''' </summary>
    Private Function EtiquetaYValor(ByVal ancho As Integer, ByVal etiqueta As String, ByVal valor As String) As String
        While Len(valor) < (ancho - Len(etiqueta))
            valor = " " & valor
        End While
        Return etiqueta & valor
    End Function

End Class
