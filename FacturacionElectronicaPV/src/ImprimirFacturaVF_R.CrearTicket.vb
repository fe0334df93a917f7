' Builds the printable rows for one invoice or receipt and hands them to ImprimeDatosFC.
' CrearTicket reads the header, the optional customer, the tip settings and the detail lines
' through conSQL, then writes one row per detail line into a table on cnBDCte through an OleDb
' adapter. Every query text, column name and fixed label comes from DatosDGI.ObtenerSerie.
' ObtenerConceptoPropina supplies the tip label and percentage, and ObtenerResolucionDGI supplies
' one header value. The class fields (barcode values, security key, issuer id, discount mode,
' decimals) must be set before CrearTicket runs, because it copies them unchanged into every row.
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation
Imports Microsoft.Reporting.WinForms
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports ThoughtWorks.QRCode.Codec
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports ComprobacionQR

Partial Public Class ImprimirFacturaVF_R

    ''' <summary>
    ''' Every read query in this file runs on this connection.
    ''' </summary>
    Private conSQL As ConexionNet
    ''' <summary>
    ''' Used only for the write statement CrearTicket runs before it loads the output table.
    ''' </summary>
    Private conSQL_FE As ConexionNet
    ''' <summary>
    ''' CrearTicket calls Length on this value, so it must not be Nothing when CrearTicket runs; an
    ''' empty value selects the first of the two ImprimeDatosFC arguments.
    ''' </summary>
    Private numeroCodigoBarras As String
    Private codigoBarrasComprobante As String
    Private codigoBarras As String
    Private nroCodigoBarras As String
    Private objetoDocumento As String
    Private claveSeguridad As String
    Private rucEmisor As String
    ''' <summary>
    ''' When False, each row's amount column adds a second amount column to the first and gets the
    ''' second label value; when True, the first amount goes in unchanged with the first label.
    ''' </summary>
    Private consumoSinDesc As Boolean
    ''' <summary>
    ''' Decimal places the tip base total is rounded to before the percentage is applied.
    ''' </summary>
    Private cantidadDecimales As Integer
    ''' <summary>
    ''' Target of the data adapter; rows are loaded from it and inserted back into it.
    ''' </summary>
    Private cnBDCte As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' One output row is added per detail line, and the header, customer and tip values repeat on
    ''' every row, so an empty detail query inserts nothing but still prints.
    ''' </summary>
    Public Sub CrearTicket(numero As Long, esBoleta As Boolean)
        Dim barra As String = ObtenerComprobanteFiscal(conSQL)
        Dim sql As String = ""
        Dim reader As DataTableReader

        ' The defaults are for the invoice case and are replaced below when esBoleta is True.
        Dim serie As String = DatosDGI.ObtenerSerie(10649)
        Dim colFactura As String = DatosDGI.ObtenerSerie(13545)
        If esBoleta Then
            serie = DatosDGI.ObtenerSerie(10682)
            colFactura = DatosDGI.ObtenerSerie(13576)
        End If
        ' This write runs before Fill, so Fill loads the table as it stands after the statement.
        conSQL_FE.GrabacionBD(DatosDGI.ObtenerSerie(68893))

        Dim tbComprobantesFiscales As New DataTable

        Dim dataAdapterComprobantes As New OleDb.OleDbDataAdapter(DatosDGI.ObtenerSerie(68934), cnBDCte)
        Dim cBuilderComprobantes As New OleDb.OleDbCommandBuilder(dataAdapterComprobantes)
        ' The generated insert command is what Update uses for the rows added later; passing True
        ' names its parameters after the columns.
        dataAdapterComprobantes.InsertCommand = cBuilderComprobantes.GetInsertCommand(True)
        dataAdapterComprobantes.Fill(tbComprobantesFiscales)

        Dim fecha As String
        Dim hora As Date
        Dim sTotal As Double
        Dim conOtraMoneda As String = ""
        ' The default holds only if the query returns no row or only nulls; otherwise the last
        ' non-null value read wins.
        Dim region As String = DatosDGI.ObtenerSerie(12931)

        sql = DatosDGI.ObtenerSerie(92473)
        reader = conSQL.ConsultaBD_DataTableReader(sql)
        While reader.Read
            Dim _LinNew As DataRow = tbComprobantesFiscales.NewRow

            If Not IsDBNull(reader.Item(DatosDGI.ObtenerSerie(92556))) Then
                region = reader.Item(DatosDGI.ObtenerSerie(92556))
            End If
        End While

        Dim nomClie As String = ""
        Dim codClien As String = ""
        Dim padClien As String = ""
        Dim dirClie As String = ""
        Dim pais As String = ""
        Dim rutEmp As String = ""
        Dim mail As String = ""
        Dim dicom As String = ""
        Dim TotsinDescuentos As Double = 0
        Dim uidXmlCA As String = ""

        ' Header lookup by series and number; if no row matches, fecha, hora and sTotal keep their
        ' defaults and all customer fields stay empty.
        sql = DatosDGI.ObtenerSerie(92571) & serie & DatosDGI.ObtenerSerie(36289) & numero
        reader = conSQL.ConsultaBD_DataTableReader(sql)

        If reader.Read Then
            fecha = Format(reader.Item(DatosDGI.ObtenerSerie(22494)), DatosDGI.ObtenerSerie(24171))
            hora = reader.Item(DatosDGI.ObtenerSerie(70488))
            ' Called only when the header row exists, so uidXmlCA stays empty otherwise.
            uidXmlCA = ObtenerResolucionDGI(numero, serie)

            If IsDBNull(reader.Item(DatosDGI.ObtenerSerie(14081))) Then
                sTotal = 0
            Else
                sTotal = reader.Item(DatosDGI.ObtenerSerie(14081))
            End If

            'Trae el cliente
            If reader.Item(DatosDGI.ObtenerSerie(49052)) > 0 Then
                ' The reader variable is reused here, which is safe only because the header reader
                ' is not read again after this point.
                sql = DatosDGI.ObtenerSerie(92664) & reader.Item(DatosDGI.ObtenerSerie(10920))
                reader = conSQL.ConsultaBD_DataTableReader(sql)

                If reader.Read Then
                    ' The display name joins two columns with a separator; the other fields fall
                    ' back to an empty string on null.
                    nomClie = reader.Item(DatosDGI.ObtenerSerie(12995)) & DatosDGI.ObtenerSerie(12931) & reader.Item(DatosDGI.ObtenerSerie(16134))
                    codClien = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(16177))), "", reader.Item(DatosDGI.ObtenerSerie(16177)))
                    padClien = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(13381))), "", reader.Item(DatosDGI.ObtenerSerie(13381)))
                    dirClie = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(18121))), "", reader.Item(DatosDGI.ObtenerSerie(18121)))
                    pais = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(18140))), "", reader.Item(DatosDGI.ObtenerSerie(18140)))
                    rutEmp = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(87777))), "", reader.Item(DatosDGI.ObtenerSerie(87777)))
                    mail = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(13139))), "", reader.Item(DatosDGI.ObtenerSerie(13139)))
                    ' The second mail column is used only when the first one is null or empty.
                    If mail.Length = 0 Then
                        mail = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(26164))), "", reader.Item(DatosDGI.ObtenerSerie(26164)))
                    End If
                End If
            End If
        End If

#Region "Total Factura para obtener propinas"
        'CALCULOS DE PROPINA
        Dim seraMonto As Double = 0
        Dim CalculoSobre As String = DatosDGI.ObtenerSerie(93212)
        Dim claPropina As String = ""
        Dim TotPropina As Double = 0
        ' The tip is computed only when this amount is positive, and only if a tip concept row
        ' also exists.
        Dim montoPropina As Double = ObtenerPropina(conSQL, numero)

        If montoPropina > 0 Then
            claPropina = DatosDGI.ObtenerSerie(93221)
            ' Fills seraMonto and CalculoSobre by reference, which overwrites the label assigned
            ' just above it.
            claPropina = ObtenerConceptoPropina(seraMonto, CalculoSobre)
            ' An empty label means no concept row was found, so TotPropina stays 0.
            If Len(claPropina) > 0 And seraMonto > 0 Then
                If Not consumoSinDesc Then
                    ' FormatNumber rounds the total to cantidadDecimales before CDbl turns it back
                    ' into a number.
                    TotsinDescuentos = CDbl(FormatNumber(ObtenerTotalSinDescuentos(conSQL, numero, colFactura), cantidadDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                Else
                    TotsinDescuentos = CDbl(FormatNumber(ObtenerTotalSinDescuentos(conSQL, numero, colFactura), cantidadDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                End If

                ' The percentage is applied to the rounded total; for example, 1250 at 10 gives
                ' 1250 × 0.10 = 125.
                TotPropina = TotsinDescuentos * (seraMonto / 100)
            End If
        End If
#End Region

        'Cargar los items del documento
        sql = DatosDGI.ObtenerSerie(59941) & colFactura & DatosDGI.ObtenerSerie(93236) & numero
        reader = conSQL.ConsultaBD_DataTableReader(sql)
        'RELLENAR EL DETALLE DE LA FACTURA 

        While reader.Read
            Dim _LinNew As DataRow = tbComprobantesFiscales.NewRow

            _LinNew.Item(DatosDGI.ObtenerSerie(15034)) = codigoBarrasComprobante
            ' With a non-empty barra the value becomes barra, a separator, then objetoDocumento;
            ' otherwise it is objetoDocumento alone.
            _LinNew.Item(DatosDGI.ObtenerSerie(11144)) = IIf(barra <> "", barra & DatosDGI.ObtenerSerie(93279) & objetoDocumento, objetoDocumento)
            _LinNew.Item(DatosDGI.ObtenerSerie(93284)) = IIf(barra <> "", barra & DatosDGI.ObtenerSerie(93279), DatosDGI.ObtenerSerie(93299))
            _LinNew.Item(DatosDGI.ObtenerSerie(11131)) = codigoBarras
            _LinNew.Item(DatosDGI.ObtenerSerie(11236)) = claveSeguridad
            _LinNew.Item(DatosDGI.ObtenerSerie(93312)) = nroCodigoBarras & DatosDGI.ObtenerSerie(12931) & claveSeguridad
            ' A fixed label replaces the name when no customer was loaded.
            _LinNew.Item(DatosDGI.ObtenerSerie(93325)) = IIf(nomClie.Length = 0, DatosDGI.ObtenerSerie(26175), nomClie)
            _LinNew.Item(DatosDGI.ObtenerSerie(93338)) = DatosDGI.ObtenerSerie(93353) & rucEmisor
            _LinNew.Item(DatosDGI.ObtenerSerie(93364)) = padClien
            _LinNew.Item(DatosDGI.ObtenerSerie(93379)) = DatosDGI.ObtenerSerie(56824)
            _LinNew.Item(DatosDGI.ObtenerSerie(93394)) = codClien
            _LinNew.Item(DatosDGI.ObtenerSerie(93409)) = rutEmp
            _LinNew.Item(DatosDGI.ObtenerSerie(93424)) = dirClie
            _LinNew.Item(DatosDGI.ObtenerSerie(93439)) = pais
            _LinNew.Item(DatosDGI.ObtenerSerie(93454)) = hora
            _LinNew.Item(DatosDGI.ObtenerSerie(93467)) = fecha
            _LinNew.Item(DatosDGI.ObtenerSerie(70509)) = numero
            _LinNew.Item(DatosDGI.ObtenerSerie(93482)) = reader.Item(DatosDGI.ObtenerSerie(58086))
            _LinNew.Item(DatosDGI.ObtenerSerie(73573)) = reader.Item(DatosDGI.ObtenerSerie(16209))
            _LinNew.Item(DatosDGI.ObtenerSerie(93495)) = reader.Item(DatosDGI.ObtenerSerie(14081))
            _LinNew.Item(DatosDGI.ObtenerSerie(93514)) = reader.Item(DatosDGI.ObtenerSerie(16243))
            ' The header total is repeated on every detail row.
            _LinNew.Item(DatosDGI.ObtenerSerie(93535)) = sTotal
            _LinNew.Item(DatosDGI.ObtenerSerie(70541)) = reader.Item(DatosDGI.ObtenerSerie(93556))
            ' The value set on the line above is replaced here when discounts are not handled
            ' separately.
            If Not consumoSinDesc Then
                _LinNew.Item(DatosDGI.ObtenerSerie(70541)) = reader.Item(DatosDGI.ObtenerSerie(93556)) + reader.Item(DatosDGI.ObtenerSerie(10979))
            End If
            _LinNew.Item(DatosDGI.ObtenerSerie(70560)) = reader.Item(DatosDGI.ObtenerSerie(10979))
            If consumoSinDesc Then
                _LinNew.Item(DatosDGI.ObtenerSerie(93569)) = DatosDGI.ObtenerSerie(93584)
            Else
                _LinNew.Item(DatosDGI.ObtenerSerie(93569)) = DatosDGI.ObtenerSerie(93609)
            End If
            _LinNew.Item(DatosDGI.ObtenerSerie(93640)) = reader.Item(DatosDGI.ObtenerSerie(14896))
            _LinNew.Item(DatosDGI.ObtenerSerie(93659)) = numeroCodigoBarras
            _LinNew.Item(DatosDGI.ObtenerSerie(93674)) = barra
            _LinNew.Item(DatosDGI.ObtenerSerie(93687)) = reader.Item(DatosDGI.ObtenerSerie(16196))
            _LinNew.Item(DatosDGI.ObtenerSerie(93700)) = mail
            _LinNew.Item(DatosDGI.ObtenerSerie(93715)) = dicom
            _LinNew.Item(DatosDGI.ObtenerSerie(93730)) = conOtraMoneda
            _LinNew.Item(DatosDGI.ObtenerSerie(93745)) = region
            _LinNew.Item(DatosDGI.ObtenerSerie(93760)) = uidXmlCA
            _LinNew.Item(DatosDGI.ObtenerSerie(93775)) = reader.Item(DatosDGI.ObtenerSerie(61697))
            _LinNew.Item(DatosDGI.ObtenerSerie(93794)) = TotPropina
            _LinNew.Item(DatosDGI.ObtenerSerie(93813)) = claPropina

            ' Added rows are only in memory until Update below.
            tbComprobantesFiscales.Rows.Add(_LinNew)
        End While

        ' Only the rows added in the loop are new, so Update runs the generated insert for each of
        ' them.
        dataAdapterComprobantes.Update(tbComprobantesFiscales)

        If numeroCodigoBarras.Length = 0 Then
            ImprimeDatosFC(DatosDGI.ObtenerSerie(93828))
        Else
            ImprimeDatosFC(DatosDGI.ObtenerSerie(93913))
        End If

    End Sub
    ''' <summary>
    ''' The label and the percentage come back through the ByRef arguments together with the
    ''' returned text; if no row is found, the result is an empty string and importe is 0.
    ''' </summary>
    Public Function ObtenerConceptoPropina(ByRef importe As Double, ByRef CalculoSobre As String) As String
        Dim sql As String = DatosDGI.ObtenerSerie(93984)
        Dim retorno As String = ""
        ' Both ByRef outputs are reset first, so callers get defined values even when the query
        ' returns no row.
        CalculoSobre = DatosDGI.ObtenerSerie(94126)
        importe = 0
        Dim reader As DataTableReader = conSQL.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            ' A null or empty label is replaced by a fixed default so the result is never empty
            ' once a row exists.
            retorno = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(457))), "", reader.Item(DatosDGI.ObtenerSerie(457)))
            If Len(retorno) = 0 Then
                retorno = DatosDGI.ObtenerSerie(93221)
            End If
            ' A null percentage becomes 0, which makes CrearTicket skip the tip.
            importe = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(3265))), 0, reader.Item(DatosDGI.ObtenerSerie(3265)))
            CalculoSobre = IIf(IsDBNull(reader.Item(DatosDGI.ObtenerSerie(18601))), DatosDGI.ObtenerSerie(93212), reader.Item(DatosDGI.ObtenerSerie(18601)))
            ' The percentage is appended as text in the current culture's number format, between a
            ' separator and a fixed suffix.
            retorno = retorno & DatosDGI.ObtenerSerie(12931) & importe & DatosDGI.ObtenerSerie(50885)
        End If
        ' Closed on both paths.
        reader.Close()

        Return retorno
    End Function
    ''' <summary>
    ''' Returns an empty string when no row matches the series and number.
    ''' </summary>
    Private Function ObtenerResolucionDGI(ByVal cmpNro As Long, ByVal serie As String) As String
        Dim retVal As String = ""
        ' The series appears three times in the query, with the comprobante number at the end.
        Dim sqlQuery As String = DatosDGI.ObtenerSerie(94137) & serie & DatosDGI.ObtenerSerie(94299) & serie & DatosDGI.ObtenerSerie(94346) & serie & DatosDGI.ObtenerSerie(22456) & cmpNro
        Dim reader As DataTableReader = conSQL.ConsultaBD_DataTableReader(sqlQuery)
        If reader.Read Then
            retVal = reader.Item(DatosDGI.ObtenerSerie(12995))
            ' Only the read value is lowercased before the check, so the match ignores its case as
            ' long as the looked-up marker text is itself lowercase.
            If LCase(retVal).Contains(DatosDGI.ObtenerSerie(94431)) Then
                retVal = DatosDGI.ObtenerSerie(94446)
            End If
            reader.Close()
        End If
        Return retVal

    End Function
End Class
