' Builds the print data for invoice numero and records it through the class's helpers. A DataTable
' filled through an OleDb adapter supplies the column layout. A header lookup then supplies the
' date, pO and the note, and an optional second lookup supplies the recipient and delivery fields.
' Each detail record becomes one added row that repeats those header values alongside class fields
' such as descripcionCliente, formaPago and preciosIvaIncluido. da.Update inserts the rows. When
' mostrarEurosPorfact is set, a QR image is built from a per-invoice text, and the method ends
' with twenty translated-text recordings and a final InsertarTextosEurosFactura call.
Partial Public Class ImprimirFacturaVF_T

    Public Sub CrearFactura10(numero As Long)
        ' tipoDoc is read once, before any rows exist, and is written unchanged into every detail
        ' row below.
        Dim tipoDoc As String = Principal.ObtenerComprobanteFiscal(cnd)
        Dim Co90SELECTs As String = ""

        ' This recording runs before any of the reads below, so whatever it changes is already in
        ' place when they run.
        Grabacion.GrabacionBD(Cadenas.Obtener(94461))


        '********************************************************************************************************
        Dim Co90Reader As DataTableReader
        Dim Co90 As New DataTable
        ' The text from Cadenas.Obtener(68934) becomes the adapter's select command. Fill and
        ' Update both go through this adapter on conexionOleDb.
        Dim da As New OleDb.OleDbDataAdapter(Cadenas.Obtener(68934), conexionOleDb)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        ' The command builder generates the insert command from the select, using column names for
        ' parameter names. Without it, da.Update could not insert the rows added later.
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Filling gives Co90 its columns, so NewRow produces rows with every column the Item
        ' assignments below expect. Rows loaded here are Unchanged, so da.Update does not insert
        ' them again.
        da.Fill(Co90)
        Dim fecha As Date
        Dim pO As Double
        Dim nota As String = ""
        ' Default series value, kept when the loop below finds no non-null value.
        Dim numeroSerieRestaurante As String = Cadenas.Obtener(12931)
        Co90SELECTs = Cadenas.Obtener(92473)
        Co90Reader = cnd.ConsultaBD_DataTableReader(Co90SELECTs)
        Dim cif, dir2, empresa2, cifEntrega, nombreEntrega, cif2, direccionEntrega2, direccionEntrega, provincia2, cp2, ciudad2, pais2, eurosActivo As String


        ' Each record with a non-null value overwrites numeroSerieRestaurante, so the last such
        ' record wins. If every value is null or there are no records, the default stays.
        While Co90Reader.Read

            Dim Co90Row As DataRow = Co90.NewRow

            If IsDBNull(Co90Reader.Item(Cadenas.Obtener(92556))) = False Then
                numeroSerieRestaurante = Co90Reader.Item(Cadenas.Obtener(92556))
            End If
        End While
        '********************************************************************************************************
        cif = ""
        dir2 = ""
        empresa2 = ""
        cifEntrega = ""
        nombreEntrega = ""
        cif2 = ""
        direccionEntrega2 = ""
        direccionEntrega = ""
        provincia2 = ""
        cp2 = ""
        ciudad2 = ""
        pais2 = ""
        ' numero is appended to the text as a string. Only the first record of this result is
        ' used.
        Co90SELECTs = Cadenas.Obtener(121686) & numero
        Co90Reader = cnd.ConsultaBD_DataTableReader(Co90SELECTs)


        If Co90Reader.Read Then

            ' When the header lookup returns no record, fecha keeps the default Date value and pO
            ' stays unassigned.
            fecha = Co90Reader.Item(Cadenas.Obtener(70488))

            If IsDBNull(Co90Reader.Item(Cadenas.Obtener(14081))) Then
                pO = 0
            Else
                pO = Co90Reader.Item(Cadenas.Obtener(14081))
            End If


            If IsDBNull(Co90Reader.Item(Cadenas.Obtener(58654))) = False Then
                nota = Co90Reader.Item(Cadenas.Obtener(58654))
                ' The two replacements run in order, so the second one works on the output of the
                ' first.
                nota = Replace(nota, Cadenas.Obtener(96130), Cadenas.Obtener(14571))
                nota = Replace(nota, Cadenas.Obtener(35063), Cadenas.Obtener(886))
            End If


            ' The second lookup runs only when this header field is above zero. Otherwise every
            ' recipient and delivery field keeps the empty string set above.
            If Co90Reader.Item(Cadenas.Obtener(49052)) > 0 Then
                Co90SELECTs = Cadenas.Obtener(118211) & Co90Reader.Item(Cadenas.Obtener(10920))
                ' Reassigning Co90Reader drops the header reader. No header field is read after
                ' this point.
                Co90Reader = cnd.ConsultaBD_DataTableReader(Co90SELECTs)
                If Co90Reader.Read Then
                    cif = Co90Reader.Item(Cadenas.Obtener(12995)) & Cadenas.Obtener(12931) & Co90Reader.Item(Cadenas.Obtener(16134))
                    ' IIf turns each nullable field into an empty string, so the Length checks
                    ' below never meet a null.
                    dir2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(16177))), "", Co90Reader.Item(Cadenas.Obtener(16177)))
                    empresa2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(16127))), "", Co90Reader.Item(Cadenas.Obtener(16127)))
                    cifEntrega = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(18121))), "", Co90Reader.Item(Cadenas.Obtener(18121)))
                    nombreEntrega = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(18140))), "", Co90Reader.Item(Cadenas.Obtener(18140)))
                    cif2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(16172))), "", Co90Reader.Item(Cadenas.Obtener(16172)))
                    direccionEntrega2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(16153))), "", Co90Reader.Item(Cadenas.Obtener(16153)))
                    direccionEntrega = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(96963))), "", Co90Reader.Item(Cadenas.Obtener(96963)))
                    pais2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(96944))), "", Co90Reader.Item(Cadenas.Obtener(96944)))
                    cp2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(118953))), "", Co90Reader.Item(Cadenas.Obtener(118953)))
                    ciudad2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(95413))), "", Co90Reader.Item(Cadenas.Obtener(95413)))
                    provincia2 = IIf(IsDBNull(Co90Reader.Item(Cadenas.Obtener(95426))), "", Co90Reader.Item(Cadenas.Obtener(95426)))
                    ' An empty second delivery address falls back to pais2.
                    If direccionEntrega2.Length = 0 Then direccionEntrega2 = pais2
                    ' dir2 collects the postal code, city and province, each preceded by the
                    ' Cadenas.Obtener(26709) separator, and skips any empty part. For example,
                    ' dir2 "A" with cp2 empty, ciudad2 "B" and provincia2 "C" becomes "A",
                    ' separator, "B", separator, "C".
                    If cp2.Length > 0 Then dir2 = dir2 & Cadenas.Obtener(26709) & cp2
                    If ciudad2.Length > 0 Then dir2 = dir2 & Cadenas.Obtener(26709) & ciudad2
                    If provincia2.Length > 0 Then dir2 = dir2 & Cadenas.Obtener(26709) & provincia2


                End If

            End If
        End If
        '********************************************************************************************************
        Co90SELECTs = Cadenas.Obtener(121337) & numero
        ' Each record from this lookup becomes one row in Co90.
        Co90Reader = cnd.ConsultaBD_DataTableReader(Co90SELECTs)

        While Co90Reader.Read

            Dim Co90Row As DataRow = Co90.NewRow
            Co90Row.Item(Cadenas.Obtener(15034)) = descripcionCliente
            ' With a non-empty inscripcionA, the value is inscripcionA, a separator, then
            ' nifCliente. Otherwise it is nifCliente alone.
            Co90Row.Item(Cadenas.Obtener(11144)) = IIf(inscripcionA <> "", inscripcionA & Cadenas.Obtener(93279) & nifCliente, nifCliente)
            Co90Row.Item(Cadenas.Obtener(93284)) = IIf(inscripcionA <> "", inscripcionA & Cadenas.Obtener(93279), Cadenas.Obtener(93299))
            Co90Row.Item(Cadenas.Obtener(11131)) = tlfnoCliente
            Co90Row.Item(Cadenas.Obtener(11236)) = emailCliente
            Co90Row.Item(Cadenas.Obtener(93312)) = paisCliente
            Co90Row.Item(Cadenas.Obtener(93325)) = cif
            Co90Row.Item(Cadenas.Obtener(93338)) = Cadenas.Obtener(93353) & domicilioCliente
            Co90Row.Item(Cadenas.Obtener(93364)) = empresa2
            Co90Row.Item(Cadenas.Obtener(93379)) = Cadenas.Obtener(8246)
            Co90Row.Item(Cadenas.Obtener(300291)) = Cadenas.Obtener(8246)
            Co90Row.Item(Cadenas.Obtener(93394)) = dir2
            Co90Row.Item(Cadenas.Obtener(93409)) = cif2
            Co90Row.Item(Cadenas.Obtener(93424)) = cifEntrega
            Co90Row.Item(Cadenas.Obtener(93439)) = nombreEntrega
            Co90Row.Item(Cadenas.Obtener(93454)) = fecha
            Co90Row.Item(Cadenas.Obtener(70509)) = numero
            Co90Row.Item(Cadenas.Obtener(93482)) = Co90Reader.Item(Cadenas.Obtener(58086))
            Co90Row.Item(Cadenas.Obtener(73573)) = Co90Reader.Item(Cadenas.Obtener(16209))
            Co90Row.Item(Cadenas.Obtener(93495)) = Co90Reader.Item(Cadenas.Obtener(14081))
            Co90Row.Item(Cadenas.Obtener(93514)) = Co90Reader.Item(Cadenas.Obtener(16243))
            Co90Row.Item(Cadenas.Obtener(93535)) = pO
            Co90Row.Item(Cadenas.Obtener(70541)) = Co90Reader.Item(Cadenas.Obtener(93556))
            ' When prices exclude tax, this column is overwritten with the two fields added
            ' together. For example, 100 and 21 give 121, while with tax-included prices it stays
            ' 100.
            If Not preciosIvaIncluido Then Co90Row.Item(Cadenas.Obtener(70541)) = Co90Reader.Item(Cadenas.Obtener(93556)) + Co90Reader.Item(Cadenas.Obtener(10979))
            Co90Row.Item(Cadenas.Obtener(70560)) = Co90Reader.Item(Cadenas.Obtener(10979))
            ' The label column takes one of two fixed texts, chosen by the same preciosIvaIncluido
            ' flag.
            If preciosIvaIncluido Then
                Co90Row.Item(Cadenas.Obtener(93569)) = Cadenas.Obtener(93584)
            Else
                Co90Row.Item(Cadenas.Obtener(93569)) = Cadenas.Obtener(93609)
            End If
            Co90Row.Item(Cadenas.Obtener(93640)) = Co90Reader.Item(Cadenas.Obtener(14896))
            Co90Row.Item(Cadenas.Obtener(93659)) = formaPago
            Co90Row.Item(Cadenas.Obtener(93674)) = tipoDoc
            ' CLng and CStr convert the two fields before formatting. A null or non-numeric first
            ' field raises an exception here and stops the whole method.
            Co90Row.Item(Cadenas.Obtener(93687)) = FormatearNumeroFactura(CLng(Co90Reader.Item(Cadenas.Obtener(16196))), CStr(Co90Reader.Item(Cadenas.Obtener(58065))))
            Co90Row.Item(Cadenas.Obtener(93700)) = direccionEntrega2
            Co90Row.Item(Cadenas.Obtener(93715)) = direccionEntrega
            Co90Row.Item(Cadenas.Obtener(93730)) = nota
            Co90Row.Item(Cadenas.Obtener(93745)) = numeroSerieRestaurante
            Co90Row.Item(Cadenas.Obtener(119028)) = observaciones
            Co90Row.Item(Cadenas.Obtener(328713)) = observacionesAdicionales

            ' Only rows added here are in the Added state, so they are the only ones the Update
            ' below inserts.
            Co90.Rows.Add(Co90Row)

        End While
        '******************************************************************************************************************************************************************************************
        da.Update(Co90)
        '******************************************************************************************************************************************************************************************

        eurosActivo = ""
        If mostrarEurosPorfact Then
            '******************************************************************************************************************************************************************************************
            Dim rd As DataTableReader = cnd.ConsultaBD_DataTableReader(Cadenas.Obtener(35640) & numero)
            ' eurosActivo stays empty when there is no record or the field is null, and an empty
            ' value skips the QR block.
            If rd.Read Then eurosActivo = IIf(IsDBNull(rd.Item(Cadenas.Obtener(34684))), "", rd.Item(Cadenas.Obtener(34684)))
            rd.Close()
            '******************************************************************************************************************************************************************************************
            If FuncionesComunes.VeriFactuModoOnline(cnd) Then
                Grabacion.Update_BD_Local(Cadenas.Obtener(95627), Cadenas.Obtener(325165), "", False, "", False, "", "", "", -1)
            Else
                Grabacion.Update_BD_Local(Cadenas.Obtener(95627), Cadenas.Obtener(325240), "", False, "", False, "", "", "", -1)
            End If


            '***********************************************************************************************************************************************************************************
            Dim heightQR As Single = 30
            Dim qrFactActivo As String = eurosActivo
            If qrFactActivo.Length > 0 Then

                ' The colours go through ARGB integers, giving a white background and a black
                ' foreground.
                Dim backcolor As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                Dim foreColor As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()

                Dim imgQR As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
                ' The QR encoder works in byte mode with scale 3, and the text is encoded as UTF-8
                ' bytes.
                imgQR.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
                imgQR.QRCodeScale = Integer.Parse(3)
                imgQR.QRCodeVersion = 0
                imgQR.QRCodeBackgroundColor = System.Drawing.Color.FromArgb(backcolor)
                imgQR.QRCodeForegroundColor = System.Drawing.Color.FromArgb(foreColor)

                ' Any encoding or saving error is shown in a message. The invoice still prints, just
                ' without a QR image.
                Try
                    Dim _image As Image = imgQR.Encode(qrFactActivo, System.Text.Encoding.UTF8)
                    heightQR = _image.Height

                    ' The PNG is written to a fixed file under the application folder, so each
                    ' call overwrites the previous image.
                    _image.Save(Application.StartupPath & Cadenas.Obtener(322161), System.Drawing.Imaging.ImageFormat.Png)
                    _image.Dispose()

                    ' This record, which includes the application path, is written only after the
                    ' save succeeds. If encoding or saving throws, it is skipped.
                    Grabacion.Update_BD_Local(Cadenas.Obtener(95627), Cadenas.Obtener(95674) & Application.StartupPath & Cadenas.Obtener(325580), "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        '***********************************************************************************************************************************************************************************

        Grabacion.GrabacionBD(Cadenas.Obtener(119039) & Principal.traducirTexto(cnd, Cadenas.Obtener(34744)) & Cadenas.Obtener(886))
        ' Like the call just above it, each of these recordings joins a fixed prefix, a text
        ' translated by Principal.traducirTexto and the Cadenas.Obtener(886) ending. They run in
        ' sequence whether or not the QR step succeeded.
        Grabacion.GrabacionBD(Cadenas.Obtener(119098) & Principal.traducirTexto(cnd, Cadenas.Obtener(34757)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119157) & Principal.traducirTexto(cnd, Cadenas.Obtener(28998)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119216) & Principal.traducirTexto(cnd, Cadenas.Obtener(119275)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119282) & Principal.traducirTexto(cnd, Cadenas.Obtener(34795)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119341) & Principal.traducirTexto(cnd, Cadenas.Obtener(119400)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119419) & Principal.traducirTexto(cnd, Cadenas.Obtener(34806)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119478) & Principal.traducirTexto(cnd, Cadenas.Obtener(119537)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119568) & Principal.traducirTexto(cnd, Cadenas.Obtener(59887)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119627) & Principal.traducirTexto(cnd, Cadenas.Obtener(119686)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119715) & Principal.traducirTexto(cnd, Cadenas.Obtener(37662)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119774) & Principal.traducirTexto(cnd, Cadenas.Obtener(28937)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119833) & Principal.traducirTexto(cnd, Cadenas.Obtener(34840)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119892) & Principal.traducirTexto(cnd, Cadenas.Obtener(28880)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(119951) & Principal.traducirTexto(cnd, Cadenas.Obtener(28897)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(120010) & Principal.traducirTexto(cnd, Cadenas.Obtener(28918)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(120069) & Principal.traducirTexto(cnd, Cadenas.Obtener(34867)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(120128) & Principal.traducirTexto(cnd, Cadenas.Obtener(120187)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(120202) & Principal.traducirTexto(cnd, Cadenas.Obtener(34885)) & Cadenas.Obtener(886))
        Grabacion.GrabacionBD(Cadenas.Obtener(120261) & Principal.traducirTexto(cnd, Cadenas.Obtener(34906)) & Cadenas.Obtener(886))

        ' The final call takes one of two fixed texts, chosen by the same mostrarEurosPorfact flag
        ' that guards the QR block.
        If mostrarEurosPorfact Then
            InsertarTextosEurosFactura(Cadenas.Obtener(328823))
        Else
            InsertarTextosEurosFactura(Cadenas.Obtener(122354))
        End If


    End Sub

End Class
