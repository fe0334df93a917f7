' Builds sale and credit-note tickets and either prints them or shows them in a screen dialog.
' ImprimirTicket and ImprimirAbono first pick a path: the on/off graphic routine when
' disTicketOnOff is set, or the PD routine when ObtenerModoImpresion returns 1. Otherwise they
' join the header, detail and totals text from CrearCabeceraTicket, CrearDetallesTicket and
' CrearTotalesTicket. imprimirTexto then sends that text raw to the printer, followed by a barcode
' or the cut sequence. cObtenerDato turns a placeholder name into a value from the sale row, using
' helper lookups for the employee name, fiscal name and payment form.
Imports System.IO.Ports ' para las impresoras serie
Imports System.Drawing.Printing ' para usar PrinterSettings
Imports ConexionBD

Imports System.Runtime.InteropServices


Imports System.Windows.Forms.VisualStyles

Imports Microsoft.Reporting.WinForms
Imports Utilidades

Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

Imports acceso.Configuracion


Partial Public Class Imprimir

#Region "Variables e impresion ticket formato grafico"

#End Region


#Region "Variables de impresion"

#End Region

#Region "ImprimirTicket"

    ''' <summary>
    ''' Reads the sale row again on every call, so each placeholder costs one query. Example:
    ''' "[Importe]" is trimmed and upper-cased to "IMPORTE", and returns ImporteTeoricoVentaS
    ''' formatted to numdecimales places.
    ''' </summary>
    Private Function cObtenerDato(cadena As String,
           numVenta As Long,
           numdecimales As Integer,
           abono As Boolean,
           albaran As Boolean,
           boleta As Boolean,
           Optional entrega As String = "0,00",
           Optional devolucion As String = "0,00",
           Optional Venta_temporal As Boolean = False) As String

        ' These defaults are returned when numVenta is -1 or when no row matches the sale number.
        Dim fecha As String = Format(Date.Now, "dd/MM/yyyy")
        Dim vendedor As String = "Vendedor"
        Dim cliente As String = "Mostrador"
        Dim ventaRealizada As String = "Tp."
        Dim ventaEntregada As String = "Tp."
        Dim importe As String = "0,00"
        Dim iva As String = "0,00"
        Dim formaPago As String = "Efectivo"

        ' A value of -1 skips the database, so every field keeps its default and NUMVENTA returns
        ' 1.
        If numVenta = -1 Then
            numVenta = 1
        Else

            'Datos generales de venta
            Dim ventaAlbaran As String = "Venta"
            ' The checks run in order, so the later one wins. With abono and albaran both true the
            ' label is "Albarán", and Venta_temporal overrides every other flag.
            If abono Then
                ventaAlbaran = "Abono"
            End If
            If albaran Then
                ventaAlbaran = "Albarán"
            End If
            If boleta Then
                ventaAlbaran = "Boleta"
            End If

            If Venta_temporal Then
                ventaAlbaran = "Ticket temporal"
            End If

            'Datos de venta y cliente
            Dim dtrDatosVenta As DataTableReader = _database.ConsultaBD_DataTableReader("select *, '" & ventaAlbaran & "' as TipoVenta, '" & ventaAlbaran & "' as TituloVenta, '" & ventaAlbaran & "' as DocumentoVenta from Ventas_tb where Num_VentaS = " & numVenta)
            ' Only the first matching row is used. With no row, the defaults set above remain.
            If dtrDatosVenta.Read Then
                'formatear fecha corta
                If albaran Then
                    fecha = Format(dtrDatosVenta("FechaHoraVentaS"), "dd/MM/yyyy")
                Else
                    fecha = Format(dtrDatosVenta("FechaHoraVentaS"), "dd/MM/yyyy")
                End If

                ' The column value is converted to Long by the parameter type, and a code of zero
                ' or less gives "Vendedor".
                vendedor = obtenerNomEmpleadoXCodigo(dtrDatosVenta("Cod_EmpleadoS"))

                ' A null client code shows "Mostrador", while null sale codes show as empty
                ' strings.
                cliente = IIf(IsDBNull(dtrDatosVenta("Cod_ClienteS")), "Mostrador", dtrDatosVenta("Cod_ClienteS"))
                ventaRealizada = IIf(IsDBNull(dtrDatosVenta("CodVentaFS")), "", dtrDatosVenta("CodVentaFS"))
                ventaEntregada = IIf(IsDBNull(dtrDatosVenta("CodVentaEntregarS")), "", dtrDatosVenta("CodVentaEntregarS"))
                ' The three TriState.True arguments keep a leading zero, put negative amounts in
                ' parentheses and group the digits.
                importe = FormatNumber(dtrDatosVenta("ImporteTeoricoVentaS"), numdecimales, TriState.True, TriState.True, TriState.True)
                iva = FormatNumber(dtrDatosVenta("IvaTotalVentaS"), numdecimales, TriState.True, TriState.True, TriState.True)
                formaPago = obtenerFormaPago(numVenta)

            End If
        End If
        Dim resultadoObtencionDato As String = ""
        ' Keys match without regard to case or the tag's brackets, and an unknown key returns an
        ' empty string.
        Select Case UCase(cadena.Trim("["c, "]"c))
            Case UCase("numVenta")
                resultadoObtencionDato = numVenta
            Case UCase("fecha")
                ' FECHA and FECHAABONO return the same date, each with one leading space.
                resultadoObtencionDato = " " & fecha
            Case UCase("Vendedor")
                resultadoObtencionDato = vendedor
            Case UCase("Cliente")
                resultadoObtencionDato = cliente
            Case UCase("FECHAABONO")
                resultadoObtencionDato = " " & fecha
            Case UCase("Importe")
                resultadoObtencionDato = importe
            Case UCase("Iva")
                resultadoObtencionDato = iva
            Case UCase("ENTREGA")
                resultadoObtencionDato = entrega
            Case UCase("DEVOLUCION")
                resultadoObtencionDato = devolucion

            ' Returns the payment form, with "Recargo" prepended for credit notes.
            Case UCase("RECARGO")
                If abono Then
                    resultadoObtencionDato = "Recargo" & formaPago
                Else
                    resultadoObtencionDato = formaPago
                End If
            Case UCase("CodVentaF")
                resultadoObtencionDato = ventaRealizada
            Case UCase("CodVentaEntregada")
                resultadoObtencionDato = ventaEntregada
            Case UCase("IDFISCAL")
                resultadoObtencionDato = obtenerNomIDFiscal()

        End Select

        Return resultadoObtencionDato
    End Function

    ''' <summary>
    ''' Returns "Apellidos Nombre" for the employee. The store filter is added only when a client
    ''' filter is also present, so a store code alone does not narrow the query.
    ''' </summary>
    Private Function obtenerNomEmpleadoXCodigo(codEmpleado As Long) As String
        Dim res As String = "Vendedor"

        If codEmpleado > 0 Then
            Dim consulta As String = "Select * from Empleados_tb where codigo=" & codEmpleado
            If _database.idCliente > 0 Then
                consulta = consulta & " and codigoCliente=" & _database.idCliente
                If _database.tienda > 0 Then
                    consulta = consulta & " and Codigo_fTienda=" & _database.tienda
                End If
            End If
            Dim dtrNombreVendedor As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
            If dtrNombreVendedor.Read Then
                Dim partedelNombre As String = IIf(IsDBNull(dtrNombreVendedor("Nombre")), "", dtrNombreVendedor("Nombre"))
                'truncar a 18 caracteres
                If partedelNombre.Length > 18 Then
                    partedelNombre = partedelNombre.Substring(0, 18) & "."
                End If
                res = dtrNombreVendedor("Apellidos") & " " & partedelNombre
            End If
        End If

        Return res
    End Function

    ''' <summary>
    ''' Returns NombreFiscal from the first row, or "SL" when the table is empty.
    ''' </summary>
    Private Function obtenerNomIDFiscal() As String
        Dim nombre As String = "SL"
        Dim dtrNombre As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT  NombreFiscal FROM Elegir_NombreFiscal_tb")

        If dtrNombre.Read() Then
            nombre = dtrNombre("NombreFiscal")
        End If

        Return nombre
    End Function

    ''' <summary>
    ''' The output order is the image, then the text, then either the barcode or the cut. When a
    ''' barcode is printed, this method sends no cut sequence.
    ''' </summary>
    Private Sub imprimirTexto(texto As String, impresora As String, secuenciaCorte As String, codbarras As Boolean, Optional numeroCodBarras As Long = -1, Optional imagen As Image = Nothing, Optional posImagen As Integer = 0)
        If IsNothing(imagen) = False Then
            ImprimirImagen(impresora, imagen)
        End If

        RawPrinterHelper.SendStringToPrinter(impresora, texto)
        If codbarras Then
            ' A sale number of -1 becomes barcode value 0.
            If numeroCodBarras = -1 Then
                numeroCodBarras = 0
            End If
            ImprimirCodigoBarras(impresora, numeroCodBarras)
        Else
            ' A cut sequence of two characters or fewer is ignored, so an empty string prints
            ' without cutting.
            If secuenciaCorte.Length > 2 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Text and image go out together in one call. When imagen is Nothing, nothing at all is
    ''' printed.
    ''' </summary>
    Private Sub imprimirTextoConImagen(texto As String, impresora As String, secuenciaCorte As String, codbarras As Boolean, Optional numeroCodBarras As Long = -1, Optional imagen As Image = Nothing, Optional posImagen As Integer = 0)
        If IsNothing(imagen) = False Then
            ImprimirTexto_Imagen(impresora, imagen, posImagen, texto)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the first row's visualizar is "SI". An empty table gives False.
    ''' </summary>
    Private Function MostrarPUnitarioTicket() As Boolean
        Dim mostrar As Boolean = False
        Dim dtrMostrarPUnitarioTicket As DataTableReader = _database.ConsultaBD_DataTableReader("Select * from SeleccionarPUnitarioEnTicket_tb")
        If dtrMostrarPUnitarioTicket.Read Then
            mostrar = CBool(IIf(dtrMostrarPUnitarioTicket("visualizar") = "SI", True, False))
        End If

        Return mostrar
    End Function

    ''' <summary>
    ''' ImprimirTicket: Imprime un ticket de venta en la impresora asignada, o en su defecto lo muestra en pantalla
    ''' </summary>
    ''' <param name="impresora">impresora, cadena vacía para mostrar en pantalla</param>
    ''' <param name="numCaracteres">número de caracteres disponibles por línea en la impresora</param>
    ''' <param name="numVenta">número de venta</param>
    ''' <param name="secuenciaCorte">secuencia de escape para cortar el ticket</param>
    ''' <param name="puerto">puerto in impresora sin puerto asociado en las propiedades de la impresora</param>
    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False, Optional abonoTicket As Boolean = False)

        ' Graphic path. The label checks run in order, so abonoTicket ("Devolución") beats
        ' albaran, and albaran beats Abono.
        If disTicketOnOff = True Then

            Dim msg As String = "Venta"
            If Abono Then
                msg = "Abono"
            End If

            If albaran Then
                msg = "Albarán"
            End If

            If abonoTicket Then
                msg = "Devolución"
            End If

            ' The built-in default logo is used unless logoTicket holds an object.
            Dim imagen As Drawing.Image = My.Resources.logodefault
            If IsNothing(logoTicket) = False Then
                imagen = logoTicket.Image
            End If

            ImprimirTicketOnOff(impresora, numCaracteres, secuenciaCorte, numVenta, msg, entrega, cambio, imagen)

        Else

            'código de barras
            Dim SiCodbarras = ImpCodBarras()

            ' Text path. Header and detail are built with albaran fixed to False, and only the
            ' totals receive the real albaran flag.
            Dim textoTicket = CrearCabeceraTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            textoTicket = textoTicket & CrearDetallesTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            textoTicket = textoTicket & CrearTotalesTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio)

            ' Adds blank lines before the barcode that imprimirTexto appends: one for a sale and
            ' two for a credit note.
            If SiCodbarras Then
                textoTicket = textoTicket & vbCrLf
                If Abono Then
                    textoTicket = textoTicket & vbCrLf
                End If

            End If

            ' An empty printer name shows the ticket in a modal dialog instead of printing it.
            If impresora.Length > 0 Then
                'impresora
                imprimirTexto(textoTicket, impresora, secuenciaCorte, SiCodbarras, numVenta, Nothing, 1)
            Else
                'muestra de sistema
                Dim InterfazTicket As New frmTicketPantalla(textoTicket)
                InterfazTicket.ShowDialog
            End If

        End If

    End Sub

    ''' <summary>
    ''' Prints a credit note. The flags come from the caller, so Abono still has to be passed as
    ''' True to get credit-note text.
    ''' </summary>
    Public Sub ImprimirAbono(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False)

        'código de barras
        Dim SiCodbarras = ImpCodBarras()

        'comprobar si ticket gráfico
        Dim modoImp As Integer = ObtenerModoImpresion()

        ' ImprimirTextoPD reads the PD fields, so they must all be set before it is called.
        If modoImp = 1 Then
            NumVentaPD = CStr(numVenta)
            ImpresoraPD = impresora
            numCaracteresPD = numCaracteres
            tablaPD = "Abono"
            entregaPD = entrega
            cambioPD = cambio
            imagenPD = imagen
            SecuenciaCortePD = secuenciaCorte
            ImprimirTextoPD()

            ' In this mode the cut is sent here, after the PD printing, under the same rule of
            ' more than two characters.
            If secuenciaCorte.Length > 2 Then
                CortarTicket(impresora, secuenciaCorte, "")
            End If

        Else
            ' Builds the same text as ImprimirTicket's text path.
            Dim textoTicket = CrearCabeceraTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            textoTicket = textoTicket & CrearDetallesTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            textoTicket = textoTicket & CrearTotalesTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio)

            If SiCodbarras = True Then
                textoTicket = textoTicket & vbCrLf
                If Abono Then
                    textoTicket = textoTicket & vbCrLf
                End If

            End If

            ' Same output rule as ImprimirTicket, but the screen dialog gets a green colour
            ' argument.
            If impresora.Length > 0 Then
                'impresora
                imprimirTexto(textoTicket, impresora, secuenciaCorte, SiCodbarras, numVenta, Nothing, 1)
            Else
                'muestra de sistema
                Dim InterfazTicket As New frmTicketPantalla(textoTicket, "", Color.FromArgb(0, 255, 100))
                InterfazTicket.ShowDialog()
            End If
        End If

    End Sub


#End Region


End Class
