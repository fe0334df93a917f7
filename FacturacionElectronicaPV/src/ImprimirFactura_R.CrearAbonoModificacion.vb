' Creates a credit note for an existing folio and prints it. It reads the original folio's header
' data and then its line rows. It copies each line row, together with the modified values held in
' the class fields, into a new row of an OleDb-backed table, and inserts them all with one adapter
' update. When mostrarRFC is set, it also stores waiter data and a QR image path in the local
' database. It then prints the report chosen by tipoFolio. The caller must open cBD, cBDLocal and
' conexionOleDb and fill the "...AbonoModificado" fields first, because this method only reads
' them.
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization
Imports ComunicacionProsegur.WComunicacionProsegur
Imports ComprobacionQR
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters
Imports ThoughtWorks.QRCode.Codec
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms

Partial Public Class ImprimirFactura_R
    Dim cBD As ConexionNet
    Dim cBDLocal As ConexionNet
    ''' <summary>
    ''' The method declares a local Date with the same name, so it reaches this string field only as
    ''' Me.fechaFolio when filling each row.
    ''' </summary>
    Dim fechaFolio As String
    Dim fechaFolioPos As String
    ''' <summary>
    ''' The fields from here to areaAbonoModificado are only read by CrearAbonoModificacion, so they
    ''' must be assigned before it runs or the rows get their current values.
    ''' </summary>
    Dim cajeroAbonoModificado As String
    Dim comandaAbonoModificado As String
    Dim mesaAbonoModificado As String
    Dim recibidoAbonoModificado As String
    Dim tiempoAbonoModificado As String
    Dim areaAbonoModificado As String
    ''' <summary>
    ''' Decides which of two values goes into one column, and whether the summed column is written
    ''' at all.
    ''' </summary>
    Dim seFacturoConCofidis As Boolean
    Dim conexionOleDb As OleDbConnection
    ''' <summary>
    ''' Turns the waiter lookup and QR image generation on or off.
    ''' </summary>
    Dim mostrarRFC As Boolean


    ''' <summary>
    ''' numero is the original folio number used in every query. tipoFolio only chooses the report
    ''' printed at the end.
    ''' </summary>
    Public Sub CrearAbonoModificacion(ByVal numero As Long, Optional tipoFolio As String = "A4")
        Dim Facturadodesde As String
        Dim sql As String = ""
        ' Read once here and copied into every credit-note row.
        Facturadodesde = ObtenerComprobanteFiscal(cBD)

        '--verificación primeras entradas
        cBDLocal.GrabacionBD("")
        Dim dtrTmp As DataTableReader
        Dim dtRw As DataTable
        dtRw = New DataTable
        Dim miAdaptador As New OleDbDataAdapter("", conexionOleDb)
        Dim dbComandos As New OleDbCommandBuilder(miAdaptador)
        ' The insert command is generated from the adapter's select. Passing True names the
        ' parameters after the columns.
        miAdaptador.InsertCommand = dbComandos.GetInsertCommand(True)
        ' Fill loads the table's schema, so NewRow gives rows with the right columns before any
        ' are added.
        miAdaptador.Fill(dtRw)
        '--
        Dim fechaFolio As Date
        Dim imporPropina As Double
        Dim formaPago As String = ""
        ' Stays "AA" when the folio has no rows or every numusuario is null. Otherwise the last
        ' non-null value read is kept.
        Dim meserosUtilizados As String = "AA"

        'SELECCIONAR FACTURA ORIGINAL
        sql = "SELECT mesa,numusuario FROM folios WHERE folio=" & numero
        dtrTmp = cBD.ConsultaBD_DataTableReader(sql)
        Dim observacionComanda, observacionMesa, comandaAbono, mesaAbono, eventoAbono, cajeroAbono, recibidoAbono, tiempoEsperaAbono, rfcAbono, clienteAbono, relleno As String
        Dim numMeseroAbono As Long
        Dim totales As Dictionary(Of Double, Double)
        Dim datoMesero, textoQR As String
        Dim rwTmp As DataRow
        While dtrTmp.Read
            rwTmp = dtRw.NewRow
            If Not IsDBNull(dtrTmp.Item("numusuario")) Then
                meserosUtilizados = dtrTmp.Item("numusuario")
            End If
        End While
        observacionComanda = ""
        observacionMesa = ""
        comandaAbono = ""
        mesaAbono = ""
        eventoAbono = ""
        cajeroAbono = ""
        recibidoAbono = ""
        tiempoEsperaAbono = ""
        rfcAbono = ""
        clienteAbono = ""
        relleno = ""
        ' -1 marks "no waiter found" and is used unchanged in the waiter query when the folio does
        ' not supply one.
        numMeseroAbono = -1

        dtrTmp.Close()
        sql = "SELECT fecha FROM folios WHERE folio=" & numero
        dtrTmp = cBD.ConsultaBD_DataTableReader(sql)
        If dtrTmp.Read Then
            fechaFolio = dtrTmp.Item("fecha")
            If IsDBNull(dtrTmp.Item("")) Then
                imporPropina = 0
            Else
                imporPropina = dtrTmp.Item("")
            End If
            ' Only a non-null value replaces the -1 default.
            If Not IsDBNull(dtrTmp.Item("")) Then numMeseroAbono = dtrTmp.Item("")
            If dtrTmp.Item("") > 0 Then
                sql = "" & dtrTmp.Item("")
                ' The reader is closed before the variable is reused for the dependent query built
                ' from the value just tested.
                dtrTmp.Close()
                dtrTmp = cBD.ConsultaBD_DataTableReader(sql)
                If dtrTmp.Read Then
                    ' Two columns are joined around "AA" to form the table text.
                    mesaAbono = dtrTmp.Item("") & "AA" & dtrTmp.Item("")
                    eventoAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    cajeroAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    recibidoAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    tiempoEsperaAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    rfcAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    clienteAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    ' When the first client column is empty, a second column is used instead.
                    If clienteAbono.Length = 0 Then clienteAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    observacionMesa = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    comandaAbono = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                    observacionComanda = IIf(IsDBNull(dtrTmp.Item("")), "", dtrTmp.Item(""))
                End If
            End If
        End If

        totales = New Dictionary(Of Double, Double)
        dtrTmp.Close()
        ' Each row returned for this folio becomes one new credit-note row.
        sql = "" & numero
        dtrTmp = cBD.ConsultaBD_DataTableReader(sql)
        Dim rwAbono As DataRow
        While dtrTmp.Read
            rwAbono = dtRw.NewRow
            rwAbono("") = fechaFolioPos
            ' With an area set, the area is put in front of the mesa. Otherwise the mesa is used
            ' alone, and the next column is left empty.
            rwAbono("") = IIf(areaAbonoModificado <> "", areaAbonoModificado & "" & mesaAbonoModificado, mesaAbonoModificado)
            rwAbono("") = IIf(areaAbonoModificado <> "", areaAbonoModificado & "", "")
            rwAbono("") = cajeroAbonoModificado
            rwAbono("") = recibidoAbonoModificado
            rwAbono("") = comandaAbonoModificado
            rwAbono("") = mesaAbono
            rwAbono("") = "" & tiempoAbonoModificado
            rwAbono("") = cajeroAbono
            rwAbono("") = ""
            rwAbono("") = eventoAbono
            rwAbono("") = rfcAbono
            rwAbono("") = recibidoAbono
            rwAbono("") = tiempoEsperaAbono
            rwAbono("") = observacionMesa
            rwAbono("") = observacionComanda
            rwAbono("") = comandaAbono
            rwAbono("") = fechaFolio
            rwAbono("") = numero
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = imporPropina
            rwAbono("") = dtrTmp.Item("")
            ' In the Cofidis case this column is never assigned in the new row.
            If Not seFacturoConCofidis Then rwAbono("") = dtrTmp.Item("") + dtrTmp.Item("")
            rwAbono("") = dtrTmp.Item("")
            If seFacturoConCofidis Then
                rwAbono("") = ""
            Else
                rwAbono("") = ""
            End If
            rwAbono("") = dtrTmp.Item("")
            ' Me.fechaFolio is the string field. The plain fechaFolio used above is the local Date
            ' read from the original folio.
            rwAbono("") = Me.fechaFolio
            rwAbono("") = Facturadodesde
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = clienteAbono
            rwAbono("") = relleno
            rwAbono("") = formaPago
            rwAbono("") = meserosUtilizados
            rwAbono("") = dtrTmp.Item("")
            rwAbono("") = dtrTmp.Item("")
            dtRw.Rows.Add(rwAbono)
        End While
        dtrTmp.Close()
        ' Inserts every row added in the loop in one call. If the folio had no line rows, nothing
        ' is inserted, but printing still goes ahead.
        miAdaptador.Update(dtRw)

        Dim cadenaTotales As String
        If totales.Count > 0 Then
            cadenaTotales = ""
            For Each par As KeyValuePair(Of Double, Double) In totales
                ' Joins each key and value of the dictionary into one string, which is stored in a
                ' single local update.
                cadenaTotales = cadenaTotales & "" & par.Key & "" & par.Value & ""
            Next
            cBDLocal.Update_BD_Local("", "" & cadenaTotales & "", "", False, "", False, "", "", "", -1)
        End If

        datoMesero = ""
        textoQR = ""
        If mostrarRFC Then
            Dim dtrMesero As DataTableReader = cBD.ConsultaBD_DataTableReader("" & numMeseroAbono)
            If dtrMesero.Read Then
                datoMesero = IIf(IsDBNull(dtrMesero.Item("")), "", dtrMesero.Item(""))
                textoQR = IIf(IsDBNull(dtrMesero.Item("")), "", dtrMesero.Item(""))
            End If
            dtrMesero.Close()
            ' Waiter data is written only when the lookup returned non-empty text.
            If datoMesero.Length > 0 Then cBDLocal.Update_BD_Local("", "" & datoMesero & "", "", False, "", False, "", "", "", -1)
            ' Starts at 30 and is replaced by the encoded image's height when a QR image is
            ' produced.
            Dim altoQR As Single = 30
            Dim cadenaQR As String = textoQR
            If cadenaQR.Length > 0 Then
                ' Sets a white background and black foreground, kept as ARGB integers and turned
                ' back into colors below.
                Dim colorFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb
                Dim colorFrente As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb
                Dim codificadorQR As New QRCodeEncoder
                codificadorQR.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                ' Each QR module is drawn three pixels wide.
                codificadorQR.QRCodeScale = Integer.Parse(3)
                codificadorQR.QRCodeVersion = 0
                codificadorQR.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                codificadorQR.QRCodeForegroundColor = Color.FromArgb(colorFrente)
                ' Any failure while encoding, saving or recording the path is shown in a message, and
                ' printing still goes ahead.
                Try
                    ' Using disposes the image after saving it. The path is recorded in the local
                    ' database only after the save succeeds.
                    Using imagenQR As Image = codificadorQR.Encode(cadenaQR, Encoding.UTF8)
                        altoQR = imagenQR.Height
                        imagenQR.Save(Application.StartupPath & "", Imaging.ImageFormat.Png)
                    End Using
                    cBDLocal.Update_BD_Local("", "" & Application.StartupPath & "", "", False, "", False, "", "", "", -1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        ' The comparison upper-cases tipoFolio, so its case does not matter. Any value that
        ' matches neither branch prints the report in the Else branch.
        If tipoFolio.ToUpper = "" Then
            ImprimirReporte("")
        ElseIf tipoFolio.ToUpper = "" Then
            ImprimirReporte("")
        Else
            ImprimirReporte("")
        End If
    End Sub


End Class
