' Serializes the data held in this class's fields into one nested, namespace-qualified XML
' document through an XmlTextWriter supplied by the caller. Every element name, prefix, namespace
' value and fixed text comes from Textos.Cadenas.Obtener by numeric key, so the shape of the
' markup is fixed here while its vocabulary lives in that lookup. The fields below must all be
' filled before EscribirDocumento runs: the EmisorPV object, the DataSet whose rows become
' repeated items, the totals, the dates, the optional reference data and the receiver block. The
' writer is flushed but not closed, so the caller keeps it and reads the output from its
' underlying stream.
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates


Partial Public Class FacturaElectronicaVF

    ''' <summary>
    ''' Written directly after the other string field in the same element. The two are joined with
    ''' no separator, so any spacing must already be in the values.
    ''' </summary>
    Private c614f05eda08c687e31280896304ab308 As String
    ''' <summary>
    ''' Text of the last child of the body, written unconditionally just before the closing
    ''' sequence.
    ''' </summary>
    Private c79a1ca29750c30633c4ebbf4a419fa48 As String
    ''' <summary>
    ''' Must be set before EscribirDocumento runs. Its name and identification number are written in
    ''' three separate blocks, and Nothing here surfaces as the wrapped exception.
    ''' </summary>
    Private emisorCopia As EmisorPV
    Dim c2e8450a66c3777934912b002e1aa78dd As String
    ''' <summary>
    ''' Must contain a table under key 9201 with the three columns read in the loop.
    ''' DataTableCollection returns Nothing for an unknown table name, so a missing table fails on
    ''' .Rows and ends as the wrapped exception.
    ''' </summary>
    Dim cbf236a811d573a44135362cf4d11c238 As DataSet

    ''' <summary>
    ''' Both totals are written after the item list using the same remove-then-substitute text step
    ''' as the first item column.
    ''' </summary>
    Private cbd54387c78c3cd1e34c525ce08e085be As Decimal
    Private c01609b3581887ed2fd7577f9a53e8c84 As Decimal
    ''' <summary>
    ''' This string and the Long field together gate the reference block, which is emitted only when
    ''' the string is non-empty and the number is above zero.
    ''' </summary>
    Private c7c2aa25f94d0740896951c23065663c8 As String
    Private ceff874f2d091c4d71487306c61a148aa As String
    ''' <summary>
    ''' Optional: its element inside the reference block is skipped when it is empty or Nothing.
    ''' </summary>
    Private cc88b9c7b074ccb8f652d5f3737927c80 As String
    Private c6167b7328c32b25685dff3618e6e480a As String
    Private c68dc65854e202928ed769207ce48c1c1 As String
    Private cbeff37dca868ed10c42bd99e4bffa5c0 As String
    Private cf3fafa680927eb8f5b6e9717f405624c As Long
    Private c6de6be7fd3a52e4ff53c05c0df550c22 As String
    ''' <summary>
    ''' Formatted with the lookup format 8306 and compared with the last Date field to decide
    ''' whether that one is written.
    ''' </summary>
    Private c2bd07aab37dd8590f6c90e08e3e96b7d As Date
    Private ccce7c8078f63960add98f57b388503b0 As String
    Private ccd646a009eba993aeeaad0faae65a480 As String
    Private caf5fa5c64c7e37137fbd4784e4196dfd As Date
    ''' <summary>
    ''' Writes the whole document in one forward pass, so WriteStartDocument must be the first call
    ''' on the writer. Each WriteStartElement is matched by a WriteEndElement, and the run of closes
    ''' at the end unwinds the containers that are still open.
    ''' </summary>
    Private Sub EscribirDocumento(escritor As XmlTextWriter)
        Dim fila As DataRow

        Try
            With escritor
                .WriteStartDocument()
                ' Root element. The prefix and namespace passed here reappear as the first
                ' attribute below.
                .WriteStartElement(Textos.Cadenas.Obtener(314842), Textos.Cadenas.Obtener(314857), Textos.Cadenas.Obtener(284772))
                ' All four attributes share one prefix key. Each one pairs a prefix used in the
                ' document (the root's and the two used for nested elements) with a value from the
                ' lookup.
                .WriteAttributeString(Textos.Cadenas.Obtener(314874), Textos.Cadenas.Obtener(314842), Nothing, Textos.Cadenas.Obtener(284772))
                .WriteAttributeString(Textos.Cadenas.Obtener(314874), Textos.Cadenas.Obtener(314885), Nothing, Textos.Cadenas.Obtener(314892))
                .WriteAttributeString(Textos.Cadenas.Obtener(314874), Textos.Cadenas.Obtener(315136), Nothing, Textos.Cadenas.Obtener(315145))
                .WriteAttributeString(Textos.Cadenas.Obtener(314874), Textos.Cadenas.Obtener(315407), Nothing, Textos.Cadenas.Obtener(5307))

                ' Has no content, so it closes at once as an empty element.
                .WriteStartElement(Textos.Cadenas.Obtener(314842), Textos.Cadenas.Obtener(315412), Nothing)

                .WriteEndElement()

                ' Opens two levels that stay open until the closing run at the end of the method.
                .WriteStartElement(Textos.Cadenas.Obtener(314842), Textos.Cadenas.Obtener(315425), Nothing)

                .WriteStartElement(Textos.Cadenas.Obtener(314885), Textos.Cadenas.Obtener(315434), Nothing)

                .WriteStartElement(Textos.Cadenas.Obtener(314885), Textos.Cadenas.Obtener(5679), Nothing)

                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315487), Nothing)

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315518), Nothing, emisorCopia.Nombre)

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(6784), Nothing, emisorCopia.Identificacion_Numero)

                .WriteEndElement()

                .WriteEndElement()

                ' Opens the main body. It stays open through the item list, the totals, the
                ' reference block and the receiver block.
                .WriteStartElement(Textos.Cadenas.Obtener(314885), Textos.Cadenas.Obtener(315541), Nothing)
                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315572), Nothing)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(5696), Nothing, Textos.Cadenas.Obtener(5715))
                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(10615), Nothing)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315597), Nothing, emisorCopia.Identificacion_Numero)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315628), Nothing, cbeff37dca868ed10c42bd99e4bffa5c0 & c614f05eda08c687e31280896304ab308)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(8261), Nothing, c2bd07aab37dd8590f6c90e08e3e96b7d.ToString(Textos.Cadenas.Obtener(8306)))
                .WriteEndElement()

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315659), Nothing, emisorCopia.Nombre)

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315694), Nothing, Textos.Cadenas.Obtener(281547))

                ' Date.Compare looks at the full value including the time, so the second date is
                ' written whenever the two differ even by one tick. When they are equal, the
                ' element is left out entirely.
                If Date.Compare(c2bd07aab37dd8590f6c90e08e3e96b7d, caf5fa5c64c7e37137fbd4784e4196dfd) <> 0 Then
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(8454), Nothing, caf5fa5c64c7e37137fbd4784e4196dfd.ToString(Textos.Cadenas.Obtener(8306)))
                End If

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315875), Nothing, Textos.Cadenas.Obtener(315916))

                ' An empty table still produces this container, with no children.
                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315977), Nothing)

                For Each fila In cbf236a811d573a44135362cf4d11c238.Tables(Textos.Cadenas.Obtener(9201)).Rows
                    .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315994), Nothing)
                    ' The same field value is written for every row; only the three column values
                    ' vary from item to item.
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316025), Nothing, ccd646a009eba993aeeaad0faae65a480)
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316050), Nothing, Textos.Cadenas.Obtener(9173))
                    ' Removing the key-2222 text first and then turning each key-8735 text into it
                    ' leaves key-2222 text only where key-8735 text stood. The reverse order would
                    ' erase the substituted text. The next two columns get only the substitution,
                    ' so any key-2222 text already in them is kept.
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(9295), Nothing, fila(Textos.Cadenas.Obtener(9324)).ToString.Replace(Textos.Cadenas.Obtener(2222), "").Replace(Textos.Cadenas.Obtener(8735), Textos.Cadenas.Obtener(2222)))
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316093), Nothing, fila(Textos.Cadenas.Obtener(9266)).ToString.Replace(Textos.Cadenas.Obtener(8735), Textos.Cadenas.Obtener(2222)))
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316152), Nothing, fila(Textos.Cadenas.Obtener(9378)).ToString.Replace(Textos.Cadenas.Obtener(8735), Textos.Cadenas.Obtener(2222)))
                    .WriteEndElement()
                Next

                .WriteEndElement()

                ' Decimal.ToString without a provider uses the current culture, so the text these
                ' replacements act on depends on the machine's culture settings.
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316185), Nothing, c01609b3581887ed2fd7577f9a53e8c84.ToString.Replace(Textos.Cadenas.Obtener(2222), "").Replace(Textos.Cadenas.Obtener(8735), Textos.Cadenas.Obtener(2222)))
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(8850), Nothing, cbd54387c78c3cd1e34c525ce08e085be.ToString.Replace(Textos.Cadenas.Obtener(2222), "").Replace(Textos.Cadenas.Obtener(8735), Textos.Cadenas.Obtener(2222)))

                ' Written even when the condition fails, in which case it closes as an empty
                ' element.
                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316206), Nothing)
                If Not String.IsNullOrEmpty(c7c2aa25f94d0740896951c23065663c8) AndAlso cf3fafa680927eb8f5b6e9717f405624c > 0 Then
                    .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316235), Nothing)
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315597), Nothing, emisorCopia.Identificacion_Numero)
                    ' The identifier is built from the string, a lookup separator and the Long in
                    ' its default ToString form; for example, the number 42 contributes the
                    ' characters 42.
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315628), Nothing, c7c2aa25f94d0740896951c23065663c8 & Textos.Cadenas.Obtener(12366) & cf3fafa680927eb8f5b6e9717f405624c.ToString)
                    .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(8261), Nothing, ceff874f2d091c4d71487306c61a148aa)

                    If Not String.IsNullOrEmpty(cc88b9c7b074ccb8f652d5f3737927c80) Then
                        .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316268), Nothing, cc88b9c7b074ccb8f652d5f3737927c80)
                    End If

                    .WriteEndElement()
                End If
                .WriteEndElement()

                ' Receiver block: three values from fields, plus constant lookup texts.
                .WriteStartElement(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316310), Nothing)

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(315518), Nothing, c2e8450a66c3777934912b002e1aa78dd)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(6784), Nothing, ccce7c8078f63960add98f57b388503b0)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316347), Nothing, c68dc65854e202928ed769207ce48c1c1)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316396), Nothing, Textos.Cadenas.Obtener(13289))
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(6732), Nothing, c6de6be7fd3a52e4ff53c05c0df550c22)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316437), Nothing, c6167b7328c32b25685dff3618e6e480a)
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316472), Nothing, Textos.Cadenas.Obtener(8426))
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316527), Nothing, Textos.Cadenas.Obtener(10496))
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316570), Nothing, Textos.Cadenas.Obtener(10496))

                .WriteEndElement()

                ' Taken from the local clock at write time, so two calls with identical fields
                ' still produce different output here.
                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316611), Nothing, DateTime.Now.ToString(Textos.Cadenas.Obtener(316660)))

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316701), Nothing, Textos.Cadenas.Obtener(13289))

                .WriteElementString(Textos.Cadenas.Obtener(315136), Textos.Cadenas.Obtener(316268), Nothing, c79a1ca29750c30633c4ebbf4a419fa48)

                ' Closes, in order, the block opened with key 315572, the main body, the two outer
                ' containers and the root.
                .WriteEndElement()

                .WriteEndElement()
                .WriteEndElement()
                .WriteEndElement()
                .WriteEndElement()
                .WriteEndDocument()

                ' Pushes buffered output to the underlying stream. The writer is left open, so
                ' disposing of it remains the caller's job.
                .Flush()
            End With
        Catch ex As Exception
            ' Any failure, including a missing field, table or column, becomes a plain Exception
            ' whose message is a lookup prefix followed by the original message. No inner
            ' exception is attached.
            Throw New Exception(Textos.Cadenas.Obtener(316722) & ex.Message)
        End Try
    End Sub

End Class
