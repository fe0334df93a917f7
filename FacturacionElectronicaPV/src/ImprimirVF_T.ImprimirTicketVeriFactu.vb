' Builds sale receipts and sends them to a printer, either in graphic mode or as plain text. Each
' public print method branches on modoImpresionGrafico. Graphic mode picks a document label and
' the optional picture and passes them to a graphic routine. Text mode joins header, customer and
' detail sections from helper functions, adds trailing line breaks when email printing is off, and
' calls Imprimir_Documento only when a printer name is given. All queries go through the shared
' conexion, and the boleta helpers choose the header language from the company country code.
Partial Public Class ImprimirVF_T

    ''' <summary>
    ''' Connection that every query in these methods runs through.
    ''' </summary>
    Dim conexion As ConexionNet
    Dim numDecimales As Integer
    ''' <summary>
    ''' Set only on the text path of ImprimirTicket and ImprimirVeriFactu, from the configvar row
    ''' ImprimirCliente.
    ''' </summary>
    Dim imprimirCliente As Boolean
    ''' <summary>
    ''' Chooses between the graphic path and the text path in every public print method.
    ''' </summary>
    Dim modoImpresionGrafico As Boolean
    ''' <summary>
    ''' When Nothing, graphic printing receives a Nothing image instead of reading this control's
    ''' Image.
    ''' </summary>
    Dim cImagenSeleccionada As PictureBox

    ''' <summary>
    ''' Returns True as soon as any ConfigPlantilla row has Impresion=3, without looking at Valor. A
    ''' row whose Valor is null therefore gives True here while ObtenerTextoProteccionDatos returns
    ''' an empty string.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim Mostrar As Boolean = False
        Dim query As String

        query = $"Select Id From ConfigPlantilla WHERE Impresion=3"
        Dim dr = conexion.ConsultaBD_DataTableReader(query)

        If dr.Read Then
            Mostrar = True
        End If
        dr.Close()

        Return Mostrar
    End Function

    ''' <summary>
    ''' Returns Valor from the first ConfigPlantilla row with Impresion=3, or an empty string when
    ''' there is no such row or its Valor is null.
    ''' </summary>
    Public Function ObtenerTextoProteccionDatos() As String
        Dim Texto As String = ""
        Dim query As String

        query = $"Select Valor From ConfigPlantilla WHERE Impresion=3"
        Dim dr = conexion.ConsultaBD_DataTableReader(query)

        If dr.Read Then
            ' The IsDBNull check turns a null column into an empty string, so the String result is
            ' never DBNull.
            Texto = IIf(IsDBNull(dr("Valor")), "", dr("Valor"))
        End If
        dr.Close()

        Return Texto
    End Function


    ''' <summary>
    ''' The third-to-last parameter is not read on either path. The label puts Abono ahead of
    ''' albaran, so Abono=True with albaran=True prints "ABONO:".
    ''' </summary>
    Public Sub ImprimirTicket(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False)
        Dim SQL As String
        If modoImpresionGrafico Then

            '*******************************************************
            'impresion GRÁFICA 
            '*******************************************************
            Dim tipoDocumento As String = "TICKET:"
            If Abono Then
                tipoDocumento = "ABONO:"
            ElseIf albaran Then
                tipoDocumento = "ALBARÁN:"
            End If
            Dim imagen As Image = Nothing
            If Not IsNothing(cImagenSeleccionada) Then
                imagen = cImagenSeleccionada.Image
            End If
            ImprimirGraficoNoVF(impresora, numCaracteres, secuenciaCorte, numVenta, tipoDocumento, entrega, cambio, imagen)
        Else

            'Obtener si se imprime cliente, cabecera o pie
            'ImprimirCliente comprueba abonos invertidos
            SQL = "Select * from configvar where campo='ImprimirCliente'"
            Dim dr = conexion.ConsultaBD_DataTableReader(SQL)
            If dr.Read Then
                ' Only -1 disables customer printing; 0 or any other value enables it. With no
                ' configvar row, the field keeps whatever value it had before.
                imprimirCliente = (IIf(dr("valor") = -1, False, True))
            End If
            dr.Close()

            'Obtener si se admite la impresión de Email
            Dim bImprimirMail As Boolean = Principal.bImprimirEMail(conexion)

            ' Sections are concatenated in order: header, customer block, then detail with the
            ' entrega and cambio amounts.
            Dim strTicket As String = sCabTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            ' sCabCliente takes an Integer, so CInt throws OverflowException for a sale number
            ' above 2,147,483,647.
            strTicket += sCabCliente(numCaracteres, CInt(numVenta), numDecimales, Abono, False)
            strTicket += sDetalleTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio)

            If bImprimirMail = False Then
                ' Three LF+CRLF pairs of trailing line breaks are added only when email printing
                ' is off. An abono gets three more pairs, six in total.
                strTicket += vbLf & vbCrLf & vbLf & vbCrLf & vbLf & vbCrLf
                If Abono Then
                    strTicket += vbLf & vbCrLf & vbLf & vbCrLf & vbLf & vbCrLf
                End If
            End If

            ' With an empty printer name the text is built and then discarded, and nothing is
            ' printed. A Nothing name throws on .Length.
            If impresora.Length > 0 Then
                Imprimir_Documento(strTicket, impresora, secuenciaCorte, bImprimirMail, numVenta, Nothing)
            Else
                'Mensaje si no hay impresora configurada
            End If
        End If


        'Fin impresión ticket
    End Sub



    ''' <summary>
    ''' Matches ImprimirTicket except that the graphic path calls ImprimirGraficoVF and can use the
    ''' label "BOLETA:". The label checks Abono first, then albaran, then esBoleta. The text path
    ''' never reads esBoleta.
    ''' </summary>
    Public Sub ImprimirVeriFactu(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String, Optional Abono As Boolean = False, Optional albaran As Boolean = False, Optional esBoleta As Boolean = False)
        Dim SQL As String
        If modoImpresionGrafico Then

            '*******************************************************
            'impresion GRÁFICA 
            '*******************************************************
            Dim tipoDocumento As String = "TICKET:"
            If Abono Then
                tipoDocumento = "ABONO:"
            ElseIf albaran Then
                tipoDocumento = "ALBARÁN:"
            ElseIf esBoleta Then
                tipoDocumento = "BOLETA:"
            End If
            Dim imagen As Image = Nothing
            If Not IsNothing(cImagenSeleccionada) Then
                imagen = cImagenSeleccionada.Image
            End If
            ImprimirGraficoVF(impresora, numCaracteres, secuenciaCorte, numVenta, tipoDocumento, entrega, cambio, imagen)
        Else

            'Obtener si se imprime cliente, cabecera o pie
            'ImprimirCliente comprueba abonos invertidos
            SQL = "Select * from configvar where campo='ImprimirCliente'"
            Dim dr = conexion.ConsultaBD_DataTableReader(SQL)
            If dr.Read Then
                imprimirCliente = (IIf(dr("valor") = -1, False, True))
            End If
            dr.Close()

            'Obtener si se admite la impresión de Email
            Dim bImprimirMail As Boolean = Principal.bImprimirEMail(conexion)

            Dim strTicket As String = sCabTicket(numCaracteres, numVenta, numDecimales, Abono, False)
            strTicket += sCabCliente(numCaracteres, CInt(numVenta), numDecimales, Abono, False)
            strTicket += sDetalleTicket(numCaracteres, numVenta, numDecimales, Abono, albaran, entrega, cambio)

            If bImprimirMail = False Then
                strTicket += vbLf & vbCrLf & vbLf & vbCrLf & vbLf & vbCrLf
                If Abono Then
                    strTicket += vbLf & vbCrLf & vbLf & vbCrLf & vbLf & vbCrLf
                End If
            End If

            If impresora.Length > 0 Then
                Imprimir_Documento(strTicket, impresora, secuenciaCorte, bImprimirMail, numVenta, Nothing)
            Else
                'Mensaje si no hay impresora configurada
            End If
        End If


        'Fin impresión ticket
    End Sub

    ''' <summary>
    ''' Unlike the other print methods, this one does not read the ImprimirCliente setting. The
    ''' graphic label is always "BOLETA:", and the text path uses the boleta-specific header and
    ''' customer builders.
    ''' </summary>
    Public Sub ImprimirBoleta(impresora As String, numCaracteres As Integer, numVenta As Long, entrega As String, cambio As String, secuenciaCorte As String, puerto As String)
        If modoImpresionGrafico Then

            '*******************************************************
            'impresion GRÁFICA 
            '*******************************************************
            Dim imagen As Image = Nothing
            If Not IsNothing(cImagenSeleccionada) Then
                imagen = cImagenSeleccionada.Image
            End If
            ImprimirGraficoNoVF(impresora, numCaracteres, secuenciaCorte, numVenta, "BOLETA:", entrega, cambio, imagen)
        Else
            'Obtener si se admite la impresión de Email
            Dim bImprimirMail As Boolean = Principal.bImprimirEMail(conexion)

            Dim strTicket As String = sCabBoletaSinVF(numCaracteres, numVenta, numDecimales)
            strTicket += sCabClienteBoleta(numCaracteres, CInt(numVenta), numDecimales)
            strTicket += sDetalleBoletaVF(numCaracteres, numVenta, numDecimales, entrega, cambio)

            If bImprimirMail = False Then
                ' A boleta gets only the three trailing line-break pairs, since there is no abono
                ' case here.
                strTicket += vbLf & vbCrLf & vbLf & vbCrLf & vbLf & vbCrLf
            End If

            If impresora.Length > 0 Then
                Imprimir_Documento(strTicket, impresora, secuenciaCorte, bImprimirMail, numVenta, Nothing)
            Else
                'Mensaje si no hay impresora configurada
            End If
        End If

        'Fin impresión ticket
    End Sub

#Region "Método BoletaSinVF"

    ''' <summary>
    ''' Builds the boleta header from an optional centred heading in the company's language, then
    ''' the local name and three company-data lines from datosfiscalesempresa, then a blank line.
    ''' The line for razonsocial1 also carries the identificadorFiscal value from configTicket.
    ''' </summary>
    Private Function sCabBoletaSinVF(ByVal numLongitudLinea As Integer,
                               ByVal cNumeroVenta As Long,
                               ByVal cTipoIva As Integer) As String
        Dim strCabTicket As String = ""

        'Obtener si se imprime el DNI del cliente en los datos de la empresa***************
        Dim sql As String = "select cabcentro,pie1,pie2,pie3,albarancentro,clientecontactoaccesible, identificadorFiscal from configTicket"
        Dim drConfig As DataTableReader = conexion.ConsultaBD_DataTableReader(sql)
        ' This reader stays open until the company data below is read, because its
        ' identificadorFiscal column is appended to the razonsocial1 line.
        drConfig.Read()
        'Fin DNI del cliente en los datos de la empresa********************************

        Dim encabezado As String = ""
        Dim cIdiomaPais As Integer = 0


        'Determinar idioma del ticket por el país de la empresa.

        '0-->Español
        '1-->Inglés
        '2-->Chino

        sql = "select valor from configvar where campo='pais_Empresa'"
        ' A non-numeric pais_Empresa value falls back to 0 (Spanish). For example, "1" selects the
        ' column textocabTikingles.
        Dim drIva As DataTableReader = conexion.ConsultaBD_DataTableReader(sql)
        If (drIva.Read()) Then
            Try
                cIdiomaPais = Integer.Parse(drIva.Item(0).ToString())
            Catch
                cIdiomaPais = 0
            End Try
        End If
        drIva.Close()

        ' Codes other than 0, 1 or 2 match no case, so encabezado stays empty and no heading is
        ' printed.
        Select Case (cIdiomaPais)
            Case 0

                'Cabecera
                sql = "SELECT textocabTikespanol FROM configticket"
                drIva = conexion.ConsultaBD_DataTableReader(sql)
                If drIva.Read() Then
                    encabezado = drIva.Item(0).ToString()
                End If
                drIva.Close()
            Case 1

                'Cabecera
                sql = "SELECT textocabTikingles FROM configticket"
                drIva = conexion.ConsultaBD_DataTableReader(sql)
                If drIva.Read() Then
                    encabezado = drIva.Item(0).ToString
                End If
                drIva.Close()
            Case 2

                'Cabecera
                sql = "SELECT textocabchino FROM configticket"
                drIva = conexion.ConsultaBD_DataTableReader(sql)
                If drIva.Read() Then
                    encabezado = drIva.Item(0).ToString
                End If
                drIva.Close()
        End Select
        'Cabecera

        If encabezado.Trim().Length > 0 Then
            strCabTicket += vbLf & sStrCentrado(encabezado, numLongitudLinea) & vbLf & vbCrLf
        End If

        Dim CadenaA_Imprimir As String = ""

        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader("exec datosfiscalesempresa")

        ' Only the first row of the stored procedure is used. If it returns no row, the company
        ' lines are omitted, but the trailing blank line is still added.
        If dr.Read Then
            'en estos campos tenemos guardado los datos que queremos mostrar para el cliente
            CadenaA_Imprimir += dr("nombreLocal") + vbLf & vbCrLf
            CadenaA_Imprimir += dr("razonsocial1") + " " & drConfig("identificadorFiscal").ToString + vbLf & vbCrLf
            CadenaA_Imprimir += dr("razonsocial2") + vbLf & vbCrLf
            CadenaA_Imprimir += dr("razonsocial3") + vbLf & vbCrLf
        End If

        dr.Close()
        drConfig.Close()
        strCabTicket += CadenaA_Imprimir
        strCabTicket += vbLf & vbCrLf

        Return strCabTicket
    End Function

    ''' <summary>
    ''' Builds the customer block: the configured customer heading, centred with the extra True
    ''' flag, followed by the sale number text from stringBuilder surrounded by line breaks.
    ''' </summary>
    Private Function sCabClienteBoleta(ByVal numLongitudLinea As Integer,
                                       ByVal cNumeroVenta As Integer,
                                       ByVal cTipoIva As Integer) As String
        Dim strCabCliente As String = ""

        Dim encabezadoCliente As String = ""

        'Cabecera
        Dim sql As String = "SELECT textocabtikcliente FROM configticket"
        Dim drIva As DataTableReader = conexion.ConsultaBD_DataTableReader(sql)
        ' The heading is added only when configticket returns a row and its text is not blank. The
        ' sale number is appended in every case.
        If drIva.Read() Then
            encabezadoCliente = drIva.Item(0).ToString()

            If encabezadoCliente.Trim().Length > 0 Then
                strCabCliente += vbLf & sStrCentrado(encabezadoCliente, numLongitudLinea, True) & vbLf & vbCrLf
            End If
        End If
        drIva.Close()

        Dim strNumeroVenta As String = stringBuilder(cNumeroVenta)
        strCabCliente += vbLf & vbCrLf & strNumeroVenta & vbLf & vbCrLf

        Return strCabCliente
    End Function
#End Region

End Class
