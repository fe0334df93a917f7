' Writes an XML document from the class's private fields through an XmlTextWriter supplied by the
' caller. GenerarXML opens a root element that declares namespace prefixes, then nests elements
' built from _Emisor, from _Receptor, from one row per entry of a table in _DatosUsuario, from the
' totals, and from a closing group of scalar fields. Every element name, prefix, format and fixed
' value comes from a Cadenas.Obtener lookup. All fields must be set before the call, and the
' writer is flushed but not closed here.
Imports System.Xml
Imports Recursos


Partial Public Class FacturaElectronicaVF

    Private _Fecha_Desde_Periodo_Facturado As String
    Private _Fecha_Hasta_Periodo_Facturado As String
    Private _Emisor As EmisorPV
    Private _Receptor As ReceptorPV
    Private _Lineas As String
    ''' <summary>
    ''' Only one named table of this DataSet is read, once per row, when the line items are written.
    ''' </summary>
    Private _DatosUsuario As DataSet
    Private _CO As Decimal
    Private _TOT As Decimal
    Private _Cabys_Asociado_A_Linea As String
    Private _Cabys_Exoneracion_Asociado_A_Linea As String
    Private _Codigo_Impuesto_Asociado_A_Linea As String
    Private _Codigo_Tarifa_Impuesto_Asociado_A_Linea As String
    Private _Dato_Adicional As String
    Private _Serie_Documento As String
    ''' <summary>
    ''' Selects two branches: the receptor block and the exoneration text at the start of the issuer
    ''' data.
    ''' </summary>
    Private _es_Exonerado As Boolean
    ''' <summary>
    ''' A value of 0 or less suppresses the exoneration detail block, even when the CABYS code is
    ''' set.
    ''' </summary>
    Private _Monto_Exoneracion_Asociado_A_Linea As Long
    Private _Tipo_Documento_Exoneracion_Asociado_A_Linea As String
    Private _Fecha_Emision_Asociada_A_Linea As Date
    Private _Numero_Documento_Exoneracion_Asociado_A_Linea As String
    Private _Nombre_Institucion_Exoneracion_Asociado_A_Linea As String
    Private _Fecha_de_Vencimiento_Cotizacion As Date
    Private _Numero_Pedido_Compra_Cliente As String

    ''' <summary>
    ''' Expects _Emisor and _DatosUsuario to be non-null, and _Receptor too when _es_Exonerado is
    ''' True. Each WriteStartElement is matched by a WriteEndElement, so adding or removing an
    ''' element needs its close kept in step.
    ''' </summary>
    Private Sub GenerarXML(ByVal xmlTW As System.Xml.XmlTextWriter)
        Try

            'Comienzo del documento
            xmlTW.WriteStartDocument()

            'Cabecera XML
            xmlTW.WriteStartElement(Cadenas.Obtener(314842), Cadenas.Obtener(314857), Cadenas.Obtener(284772))
            ' Later elements pass only a prefix and Nothing for the namespace, so these prefix
            ' declarations must stay on the root for those prefixes to resolve.
            xmlTW.WriteAttributeString(Cadenas.Obtener(314874), Cadenas.Obtener(314842), Nothing, Cadenas.Obtener(284772))
            xmlTW.WriteAttributeString(Cadenas.Obtener(314874), Cadenas.Obtener(314885), Nothing, Cadenas.Obtener(314892))
            xmlTW.WriteAttributeString(Cadenas.Obtener(314874), Cadenas.Obtener(315136), Nothing, Cadenas.Obtener(315145))
            xmlTW.WriteAttributeString(Cadenas.Obtener(314874), Cadenas.Obtener(315407), Nothing, Cadenas.Obtener(5307))

            ' Opened and closed at once, so it is written as an empty element.
            xmlTW.WriteStartElement(Cadenas.Obtener(314842), Cadenas.Obtener(315412), Nothing)
            xmlTW.WriteEndElement()

            ' Stays open until the run of closes at the end of the method, together with the root
            ' and two descendants.
            xmlTW.WriteStartElement(Cadenas.Obtener(314842), Cadenas.Obtener(315425), Nothing)

            xmlTW.WriteStartElement(Cadenas.Obtener(314885), Cadenas.Obtener(315434), Nothing)
            xmlTW.WriteStartElement(Cadenas.Obtener(314885), Cadenas.Obtener(5679), Nothing)
            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(315487), Nothing)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315518), Nothing, _Emisor.Nombre)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(6784), Nothing, _Emisor.Identificacion_Numero)
            xmlTW.WriteEndElement()
            xmlTW.WriteEndElement()

            xmlTW.WriteStartElement(Cadenas.Obtener(314885), Cadenas.Obtener(315541), Nothing)
            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(315572), Nothing)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(5696), Nothing, Cadenas.Obtener(5715))

            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(10615), Nothing)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315597), Nothing, _Emisor.Identificacion_Numero)
            ' Concatenates the series and the period start with no separator, so each must already
            ' be in its final form.
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315628), Nothing, _Serie_Documento & _Fecha_Desde_Periodo_Facturado)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(8261), Nothing, _Fecha_Emision_Asociada_A_Linea.ToString(Cadenas.Obtener(8306)))
            xmlTW.WriteEndElement()

            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315659), Nothing, _Emisor.Nombre)

            Dim str As String
            ' IIf evaluates both lookups and returns Object, so CStr converts the chosen result to
            ' String.
            str = CStr(IIf(_es_Exonerado, Cadenas.Obtener(317047), Cadenas.Obtener(281547)))
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315694), Nothing, str)

            ' Date equality compares the full value, time included, so a difference in time alone
            ' still writes this element.
            If _Fecha_Emision_Asociada_A_Linea <> _Fecha_de_Vencimiento_Cotizacion Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(8454), Nothing, _Fecha_de_Vencimiento_Cotizacion.ToString(Cadenas.Obtener(8306)))

            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315875), Nothing, Cadenas.Obtener(315916))

            If _es_Exonerado Then
                xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(10046), Nothing)
                xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(10073), Nothing)

                ' Null or empty receptor values skip their element rather than writing an empty
                ' one.
                If Not String.IsNullOrEmpty(_Receptor.Nombre) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315518), Nothing, _Receptor.Nombre)

                ' A domestic receptor gets one identifier element; a foreign one gets a wrapper
                ' holding country, type and number, and the wrapper is written even when all three
                ' are empty.
                If Not _Receptor.Esextranjero Then
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(6784), Nothing, _Receptor.Identificacion_Numero)
                Else
                    xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(10146), Nothing)
                    If Not String.IsNullOrEmpty(_Receptor.CodigoPais) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(10159), Nothing, _Receptor.CodigoPais)
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Tipo) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(10180), Nothing, _Receptor.Identificacion_Tipo)
                    If Not String.IsNullOrEmpty(_Receptor.Identificacion_Numero) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(10198), Nothing, _Receptor.Identificacion_Numero)
                    xmlTW.WriteEndElement()
                End If

                xmlTW.WriteEndElement()
                xmlTW.WriteEndElement()
            End If

            ' Container for one child per table row. With zero rows it is written empty. If the
            ' named table is absent, Tables returns Nothing and the loop throws.
            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(315977), Nothing)

            'Recorrer detalle de lineas
            For Each Row As DataRow In _DatosUsuario.Tables(Cadenas.Obtener(9201)).Rows
                xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(315994), Nothing)

                ' These first two values do not depend on the row, so every line item repeats
                ' them.
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316025), Nothing, _Nombre_Institucion_Exoneracion_Asociado_A_Linea)
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316050), Nothing, Cadenas.Obtener(9173))
                ' Removes every occurrence of one looked-up string, then replaces a second one
                ' with the string just removed. The order matters: reversing the calls would also
                ' strip the substituted characters. A DBNull cell becomes an empty string through
                ' ToString.
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(9295), Nothing, Row.Item(Cadenas.Obtener(9324)).ToString.Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316093), Nothing, Row.Item(Cadenas.Obtener(9266)).ToString.Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316152), Nothing, Row.Item(Cadenas.Obtener(9378)).ToString.Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))

                xmlTW.WriteEndElement()
            Next

            xmlTW.WriteEndElement()

            ' Decimal.ToString with no format uses the current culture, and the same Replace chain
            ' normalizes the separators.
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316185), Nothing, _TOT.ToString.Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(8850), Nothing, _CO.ToString.Replace(Cadenas.Obtener(2222), "").Replace(Cadenas.Obtener(8735), Cadenas.Obtener(2222)))

            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(316206), Nothing)

            ' Both a positive amount and a non-empty CABYS code are needed for the detail block;
            ' otherwise a single fixed element is written in its place.
            If _Monto_Exoneracion_Asociado_A_Linea > 0L AndAlso Not String.IsNullOrEmpty(_Cabys_Asociado_A_Linea) Then
                xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(316235), Nothing)
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315597), Nothing, _Emisor.Identificacion_Numero)
                ' Long.ToString is appended straight after the code, e.g. "ABC" and 1500 give
                ' "ABC1500".
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315628), Nothing, _Cabys_Asociado_A_Linea & _Monto_Exoneracion_Asociado_A_Linea.ToString)
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(8261), Nothing, _Cabys_Exoneracion_Asociado_A_Linea)
                If Not String.IsNullOrEmpty(_Codigo_Impuesto_Asociado_A_Linea) Then xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316268), Nothing, _Codigo_Impuesto_Asociado_A_Linea)
                xmlTW.WriteEndElement()
            Else
                xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316281), Nothing, Cadenas.Obtener(8426))
            End If

            xmlTW.WriteEndElement()

            ' Group of scalar fields written unconditionally. A null field value yields an empty
            ' element.
            xmlTW.WriteStartElement(Cadenas.Obtener(315136), Cadenas.Obtener(316310), Nothing)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(315518), Nothing, _Lineas)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(6784), Nothing, _Numero_Documento_Exoneracion_Asociado_A_Linea)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316347), Nothing, _Dato_Adicional)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316396), Nothing, Cadenas.Obtener(13289))
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(6732), Nothing, _Tipo_Documento_Exoneracion_Asociado_A_Linea)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316437), Nothing, _Codigo_Tarifa_Impuesto_Asociado_A_Linea)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316472), Nothing, _Numero_Pedido_Compra_Cliente)
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316527), Nothing, Cadenas.Obtener(10496))
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316570), Nothing, Cadenas.Obtener(10496))
            xmlTW.WriteEndElement()

            ' Local time at generation, so two runs on the same data produce different output.
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316611), Nothing, DateTime.Now.ToString(Cadenas.Obtener(316660)))
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316701), Nothing, Cadenas.Obtener(13289))
            ' Reuses the element name looked up for the tax code in the exoneration block, but
            ' here it carries the end of the billed period.
            xmlTW.WriteElementString(Cadenas.Obtener(315136), Cadenas.Obtener(316268), Nothing, _Fecha_Hasta_Periodo_Facturado)

            ' Unwinds, innermost first, the element opened after the issuer reference, its parent,
            ' their ancestor, the second child of the root, and the root itself.
            xmlTW.WriteEndElement()
            xmlTW.WriteEndElement()
            xmlTW.WriteEndElement()
            xmlTW.WriteEndElement()
            xmlTW.WriteEndElement()

            xmlTW.WriteEndDocument()
            ' Pushes buffered output to the underlying stream. Closing the writer is left to the
            ' caller.
            xmlTW.Flush()

        Catch ex As Exception
            ' Only the original message survives. Its type and stack trace are lost because no
            ' inner exception is passed.
            Throw New Exception(Cadenas.Obtener(316722) & ex.Message)
        End Try

    End Sub

End Class
