' Builds and prints a credit-note document for sale number numero. It collects customer, address
' and line data from the main database through cm_BD, turns each line into a row of a local table
' and saves the rows through an OleDb adapter. It then writes a per-key summary to the local
' database. When cfdi33 is set, it also reads a payment record and may render its reference as a
' QR image. Translated label rows are stored next, and ImprimirTicketAbono_T runs last with a
' template chosen by tipoFolio and cfdi33.
Imports System.CodeDom.Compiler
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports FacturacionElectronicaPV.Principal
Imports Microsoft.Reporting.WinForms
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class ImprimirFacturaVF_T
    Public Sub CrearAbonoModificacion(ByVal numero As Long, Optional tipoFolio As String = "A4")
        ' Copied into every generated row, so it is fetched once before the loops.
        Dim GModif As String = Principal.ObtenerComprobanteFiscal(cm_BD)
        Dim cadena As String = ""
        ' Runs on the local database before the adapter is filled, so its effect is already in
        ' place when dtFilas loads its schema and existing rows.
        BDLocal.GrabacionBD(LogSCP(94461))
        Dim dtrRegistros As DataTableReader
        Dim dtFilas As New DataTable
        ' The adapter's select text defines the columns of dtFilas that every irow1 below must
        ' match, and the command builder derives the insert command from it.
        Dim Adaptador As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(LogSCP(68934), CadenaConexionLocal)
        Dim ConstructorComandos As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Adaptador)
        ' Passing True makes the generated insert use column names as parameter names. Update
        ' later relies on this command for each row added in the line loop.
        Adaptador.InsertCommand = ConstructorComandos.GetInsertCommand(True)
        Adaptador.Fill(dtFilas)
        Dim Fecha As DateTime
        Dim Propina As Double
        Dim NombreVendedor As String = ""
        ' Default comment, kept when the following query returns no non-null value.
        Dim Comentario2 As String = LogSCP(12931)
        cadena = LogSCP(92473)
        dtrRegistros = cm_BD.ConsultaBD_DataTableReader(cadena)
        ' If several records come back, the last non-null value wins, because each read overwrites
        ' Comentario2.
        While dtrRegistros.Read
            Dim irow1 As DataRow = dtFilas.NewRow
            If Not IsDBNull(dtrRegistros(LogSCP(92556))) Then
                Comentario2 = dtrRegistros(LogSCP(92556))
            End If
        End While
        Dim nombre As String = ""
        Dim dir1 As String = ""
        Dim dir2 As String = ""
        Dim ciudad As String = ""
        Dim edo As String = ""
        Dim pais As String = ""
        Dim cp As String = ""
        Dim sector As String = ""
        Dim dir5 As String = ""
        Dim dir3 As String = ""
        Dim dir4 As String = ""
        Dim cpAlterno As String = ""
        ' The default usage value doubles as the marker tested in the amount branches below, and
        ' it is also used when the stored value is null.
        Dim UsoCFDI_Cliente As String = LogSCP(36489)
        ' -1 stays in place when the sale has no value in this field. It then flows into the row
        ' text and into the payment query under cfdi33.
        Dim Descuento As Long = -1
        cadena = LogSCP(117999) & numero
        dtrRegistros = cm_BD.ConsultaBD_DataTableReader(cadena)
        If dtrRegistros.Read Then
            UsoCFDI_Cliente = IIf(IsDBNull(dtrRegistros(LogSCP(36322))), LogSCP(36489), dtrRegistros(LogSCP(36322)))
            ' Assigned without a DBNull check, so the sale record must carry this value.
            Fecha = dtrRegistros(LogSCP(70488))
            If IsDBNull(dtrRegistros(LogSCP(14081))) Then
                Propina = 0
            Else
                Propina = dtrRegistros(LogSCP(14081))
            End If
            If Not IsDBNull(dtrRegistros(LogSCP(15227))) Then
                Descuento = dtrRegistros(LogSCP(15227))
            End If
            ' Only a positive value triggers the second lookup. Otherwise nombre and every address
            ' field stay as empty strings in the rows.
            If dtrRegistros(LogSCP(49052)) > 0 Then
                cadena = LogSCP(118211) & dtrRegistros(LogSCP(10920))
                ' Reuses dtrRegistros for the customer record, so no further fields of the sale
                ' record can be read after this point.
                dtrRegistros = cm_BD.ConsultaBD_DataTableReader(cadena)
                If dtrRegistros.Read Then
                    nombre = dtrRegistros(LogSCP(12995)) & LogSCP(12931) & dtrRegistros(LogSCP(16134))
                    dir1 = IIf(IsDBNull(dtrRegistros(LogSCP(16177))), "", dtrRegistros(LogSCP(16177)))
                    dir2 = IIf(IsDBNull(dtrRegistros(LogSCP(16127))), "", dtrRegistros(LogSCP(16127)))
                    ciudad = IIf(IsDBNull(dtrRegistros(LogSCP(18121))), "", dtrRegistros(LogSCP(18121)))
                    edo = IIf(IsDBNull(dtrRegistros(LogSCP(18140))), "", dtrRegistros(LogSCP(18140)))
                    pais = IIf(IsDBNull(dtrRegistros(LogSCP(16172))), "", dtrRegistros(LogSCP(16172)))
                    cp = IIf(IsDBNull(dtrRegistros(LogSCP(16153))), "", dtrRegistros(LogSCP(16153)))
                    sector = IIf(IsDBNull(dtrRegistros(LogSCP(96963))), "", dtrRegistros(LogSCP(96963)))
                    cpAlterno = IIf(IsDBNull(dtrRegistros(LogSCP(96944))), "", dtrRegistros(LogSCP(96944)))
                    dir3 = IIf(IsDBNull(dtrRegistros(LogSCP(118953))), "", dtrRegistros(LogSCP(118953)))
                    dir4 = IIf(IsDBNull(dtrRegistros(LogSCP(95413))), "", dtrRegistros(LogSCP(95413)))
                    dir5 = IIf(IsDBNull(dtrRegistros(LogSCP(95426))), "", dtrRegistros(LogSCP(95426)))
                    ' The alternate code fills cp only when the primary one is empty. A non-empty
                    ' primary value is never replaced.
                    If cp.Length = 0 Then
                        cp = cpAlterno
                    End If
                    ' Address parts 3, 4 and 5 are appended to dir1 in that order, each after the
                    ' separator, and empty parts are skipped. Example: dir1 "A", dir3 "", dir4
                    ' "B", dir5 "C" gives "A" + sep + "B" + sep + "C".
                    If dir3.Length > 0 Then
                        dir1 = dir1 + LogSCP(26709) + dir3
                    End If
                    If dir4.Length > 0 Then
                        dir1 = dir1 + LogSCP(26709) + dir4
                    End If
                    If dir5.Length > 0 Then
                        dir1 = dir1 + LogSCP(26709) + dir5
                    End If
                End If
            End If
        End If
        ' Keyed by the value of field 14896 on each line, with the values of field 10979 summed
        ' per key. Feeds the summary comment written after the loop.
        Dim diccionarioFacturas As New Dictionary(Of Double, Double)
        cadena = LogSCP(95435) & numero
        dtrRegistros = cm_BD.ConsultaBD_DataTableReader(cadena)
        ' One table row per line record. The header values gathered above (customer, address,
        ' date, tip) are repeated on every row.
        While dtrRegistros.Read
            Dim irow1 As DataRow = dtFilas.NewRow
            irow1(LogSCP(15034)) = techo
            irow1(LogSCP(11144)) = IIf(fol_ctb <> "", fol_ctb + LogSCP(93279) + cta_serie, cta_serie)
            irow1(LogSCP(93284)) = IIf(fol_ctb <> "", fol_ctb + LogSCP(93279), LogSCP(93299))
            irow1(LogSCP(11131)) = int_cliente
            irow1(LogSCP(11236)) = RFC
            irow1(LogSCP(93312)) = sucursal
            irow1(LogSCP(93325)) = nombre
            irow1(LogSCP(93338)) = LogSCP(93353) & folio
            irow1(LogSCP(93364)) = dir2
            irow1(LogSCP(93379)) = LogSCP(118972) & Descuento
            irow1(LogSCP(93394)) = dir1
            irow1(LogSCP(93409)) = pais
            irow1(LogSCP(93424)) = ciudad
            irow1(LogSCP(93439)) = edo
            irow1(LogSCP(93454)) = Fecha
            irow1(LogSCP(70509)) = numero
            irow1(LogSCP(93482)) = dtrRegistros(LogSCP(58086))
            irow1(LogSCP(73573)) = dtrRegistros(LogSCP(16209))
            irow1(LogSCP(93495)) = dtrRegistros(LogSCP(14081))
            irow1(LogSCP(93514)) = dtrRegistros(LogSCP(16243))
            irow1(LogSCP(93535)) = Propina
            irow1(LogSCP(300291)) = LogSCP(322194)
            ' Math.Round with no mode rounds to the nearest integer, with halves going to the even
            ' neighbour (2.5 becomes 2). These rounded values survive only in the branches that do
            ' not reload them.
            Dim imp1 As Double = Math.Round(dtrRegistros(LogSCP(10979)))
            Dim imp2 As Double = Math.Round(dtrRegistros(LogSCP(119007)))
            Dim imp3 As Double = Math.Round(dtrRegistros(LogSCP(14230)))
            ' Four cases, set by GenerarUUID and whether the usage value is the default. Only the
            ' non-UUID cases fold imp1 + imp2 into the 70541 field.
            If GenerarUUID Then
                ' Default usage reloads imp2 and imp3 unrounded. Example: imp1 10, imp2 1.6, imp3
                ' 5 gives 11.6 and 5. With imp3 -5, the else branch gives -11.6 and -5. An imp3 of
                ' 0 also takes the negative branch.
                If UsoCFDI_Cliente = LogSCP(36489) Then
                    imp1 = Math.Round(dtrRegistros(LogSCP(10979)))
                    imp2 = CDbl(dtrRegistros(LogSCP(119007)))
                    imp3 = CDbl(dtrRegistros(LogSCP(14230)))
                    If imp3 > 0 Then
                        irow1(LogSCP(70560)) = imp1 + imp2
                        irow1(LogSCP(70541)) = imp3
                    Else
                        irow1(LogSCP(70560)) = (-imp1) - imp2
                        irow1(LogSCP(70541)) = imp3
                    End If
                Else
                    ' Non-default usage negates the rounded values no matter their sign. Example:
                    ' imp1 10, imp2 2, imp3 5 gives -12 and -5.
                    imp1 = imp1 * -1
                    imp2 = imp2 * -1
                    irow1(LogSCP(70560)) = imp1 + imp2
                    irow1(LogSCP(70541)) = -imp3
                End If
            Else
                If UsoCFDI_Cliente = LogSCP(36489) Then
                    imp1 = Math.Round(dtrRegistros(LogSCP(10979)))
                    imp2 = CDbl(dtrRegistros(LogSCP(119007)))
                    imp3 = CDbl(dtrRegistros(LogSCP(14230)))
                    ' Without UUID the second field becomes a signed total. Example: imp1 10, imp2
                    ' 1.6, imp3 5 gives 11.6 and 16.6. With imp3 -5 it gives -11.6 and -16.6.
                    If imp3 > 0 Then
                        irow1(LogSCP(70560)) = imp1 + imp2
                        irow1(LogSCP(70541)) = imp3 + imp1 + imp2
                    Else
                        irow1(LogSCP(70560)) = (-imp1) - imp2
                        irow1(LogSCP(70541)) = imp3 - imp1 - imp2
                    End If
                Else
                    ' Example: imp1 10, imp2 2, imp3 5 gives imp1 -10, imp2 -2 and fields -12 and
                    ' -5 - 10 - 2 = -17.
                    imp1 = imp1 * -1
                    imp2 = imp2 * -1
                    irow1(LogSCP(70560)) = imp1 + imp2
                    irow1(LogSCP(70541)) = -imp3 + imp1 + imp2
                End If
            End If
            If GenerarUUID Then
                irow1(LogSCP(93569)) = LogSCP(93584)
            Else
                irow1(LogSCP(93569)) = LogSCP(93609)
            End If
            irow1(LogSCP(93640)) = dtrRegistros(LogSCP(14896))
            irow1(LogSCP(93659)) = CajaActiva
            irow1(LogSCP(93674)) = GModif
            ' The stored date and a second field are combined by ObtenerFechaFormatoPAC into the
            ' text placed in the row.
            irow1(LogSCP(93687)) = ObtenerFechaFormatoPAC(dtrRegistros(LogSCP(16196)), CStr(dtrRegistros(LogSCP(58065))))
            irow1(LogSCP(93700)) = cp
            irow1(LogSCP(93715)) = sector
            irow1(LogSCP(93730)) = NombreVendedor
            irow1(LogSCP(93745)) = Comentario2
            irow1(LogSCP(119028)) = nom_clie
            irow1(LogSCP(328713)) = TasaIva
            ' The database value is converted to Double for the lookup. A repeated key adds to the
            ' existing sum instead of adding a second entry, which would throw.
            If Not diccionarioFacturas.Keys.Contains(dtrRegistros(LogSCP(14896))) Then
                diccionarioFacturas.Add(dtrRegistros(LogSCP(14896)), dtrRegistros(LogSCP(10979)))
            Else
                diccionarioFacturas(dtrRegistros(LogSCP(14896))) += dtrRegistros(LogSCP(10979))
            End If
            dtFilas.Rows.Add(irow1)
        End While
        dtrRegistros.Close()
        ' Sends every row added in the loop through the generated insert command. If the loop read
        ' no records, nothing is inserted.
        Adaptador.Update(dtFilas)
        If diccionarioFacturas.Count > 0 Then
            Dim comentarioRenglones As String = ""
            ' Concatenates one fragment per distinct key, each as prefix, key, separator, summed
            ' value and suffix, in the dictionary's enumeration order.
            For Each diccionarioFila In diccionarioFacturas
                comentarioRenglones += LogSCP(95602) & diccionarioFila.Key & LogSCP(46499) & diccionarioFila.Value & LogSCP(49088)
            Next
            BDLocal.Update_BD_Local(LogSCP(95627), LogSCP(95644) & comentarioRenglones & LogSCP(2307), "", False, "", False, "", "", "", -1)
        End If

        Dim DepositoImporteTotal As String = ""
        Dim DepositoReferencia As String = ""
        ' The payment lookup, the QR image and the choice of the cfdi33 templates at the end all
        ' depend on this flag.
        If cfdi33 Then
            Dim drCierrePago As DataTableReader
            ' Looked up by Descuento, so a sale without that field queries with -1.
            drCierrePago = cm_BD.ConsultaBD_DataTableReader(LogSCP(35640) & Descuento)
            If drCierrePago.Read Then
                DepositoImporteTotal = IIf(IsDBNull(drCierrePago(LogSCP(15034))), "", drCierrePago(LogSCP(15034)))
                DepositoReferencia = IIf(IsDBNull(drCierrePago(LogSCP(34684))), "", drCierrePago(LogSCP(34684)))
            End If
            drCierrePago.Close()

            ' The mode check decides which of two fixed updates is written to the local database.
            If FuncionesComunes.VeriFactuModoOnline(cm_BD) Then
                BDLocal.Update_BD_Local(LogSCP(95627), LogSCP(325165), "", False, "", False, "", "", "", -1)
            Else
                BDLocal.Update_BD_Local(LogSCP(95627), LogSCP(325240), "", False, "", False, "", "", "", -1)
            End If
            Dim altoImagen As Single = 30
            Dim qr1 As String = DepositoReferencia
            ' A QR image is produced only when the payment record gave a non-empty reference.
            If qr1.Length > 0 Then
                Dim bgColor As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
                Dim foreColor As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
                Dim enc01 As New QRCodeEncoder
                ' Byte mode with UTF-8 encoding keeps any characters in the reference. Scale 3
                ' sets the pixel size of each module, drawn black on white.
                enc01.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                enc01.QRCodeScale = Integer.Parse(3)
                enc01.QRCodeVersion = 0
                enc01.QRCodeBackgroundColor = Color.FromArgb(bgColor)
                enc01.QRCodeForegroundColor = Color.FromArgb(foreColor)
                Try
                    ' The image is saved as a PNG under the application's startup folder and
                    ' disposed right after. The local update that records the startup path runs
                    ' only if encoding and saving succeed.
                    Using img01 As Image = enc01.Encode(qr1, System.Text.Encoding.UTF8)
                        altoImagen = img01.Height
                        img01.Save(Application.StartupPath & LogSCP(322161), Imaging.ImageFormat.Png)
                    End Using
                    BDLocal.Update_BD_Local(LogSCP(95627), LogSCP(95674) + Application.StartupPath + LogSCP(325580), "", False, "", False, "", "", "", -1)
                Catch err As Exception
                    ' On failure the error text is shown and execution continues, so the print
                    ' step still runs without the image update.
                    MessageBox.Show(err.Message)
                End Try
            End If
        End If
        ' Twenty rows are stored, each built from a fixed prefix, text translated through
        ' traducirTexto and the shared closing fragment LogSCP(886). They run after all data rows
        ' are saved and before printing.
        BDLocal.GrabacionBD(LogSCP(119039) + Principal.traducirTexto(cm_BD, LogSCP(34744)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119098) + Principal.traducirTexto(cm_BD, LogSCP(34757)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119157) + Principal.traducirTexto(cm_BD, LogSCP(28998)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119216) + Principal.traducirTexto(cm_BD, LogSCP(119275)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119282) + Principal.traducirTexto(cm_BD, LogSCP(34795)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119341) + Principal.traducirTexto(cm_BD, LogSCP(119400)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119419) + Principal.traducirTexto(cm_BD, LogSCP(34806)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119478) + Principal.traducirTexto(cm_BD, LogSCP(119537)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119568) + Principal.traducirTexto(cm_BD, LogSCP(59887)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119627) + Principal.traducirTexto(cm_BD, LogSCP(119686)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119715) + Principal.traducirTexto(cm_BD, LogSCP(37662)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119774) + Principal.traducirTexto(cm_BD, LogSCP(28937)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119833) + Principal.traducirTexto(cm_BD, LogSCP(34840)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119892) + Principal.traducirTexto(cm_BD, LogSCP(28880)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(119951) + Principal.traducirTexto(cm_BD, LogSCP(28897)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(120010) + Principal.traducirTexto(cm_BD, LogSCP(28918)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(120069) + Principal.traducirTexto(cm_BD, LogSCP(34867)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(120128) + Principal.traducirTexto(cm_BD, LogSCP(120187)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(120202) + Principal.traducirTexto(cm_BD, LogSCP(34885)) + LogSCP(886))
        BDLocal.GrabacionBD(LogSCP(120261) + Principal.traducirTexto(cm_BD, LogSCP(34906)) + LogSCP(886))
        If cfdi33 Then
            ' The parameter is upper-cased before comparing, so its casing does not matter. Any
            ' value matching neither option falls through to the third template.
            If tipoFolio.ToUpper = LogSCP(78363) Then
                ImprimirTicketAbono_T(LogSCP(328724))
            ElseIf tipoFolio.ToUpper = LogSCP(95809) Then
                ImprimirTicketAbono_T(LogSCP(328823))
            Else
                ImprimirTicketAbono_T(LogSCP(328922))
            End If
        Else
            ' The same three-way choice as above, but with the template set used when cfdi33 is
            ' off.
            If tipoFolio.ToUpper = LogSCP(78363) Then
                ImprimirTicketAbono_T(LogSCP(122176))
            ElseIf tipoFolio.ToUpper = LogSCP(95809) Then
                ImprimirTicketAbono_T(LogSCP(122354))
            Else
                ImprimirTicketAbono_T(LogSCP(122002))
            End If
        End If
    End Sub

End Class
