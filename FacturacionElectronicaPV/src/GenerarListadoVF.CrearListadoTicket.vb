' Assembles the print data for the document numbered NumeroVentaImprimir by running a fixed
' sequence of queries through conexionBD and filling DatosListados records. The first query yields
' one record per row, along with running totals. The second query is read for a single row, and
' its header, IRPF, customer and footer values are copied onto every record. A third query fills
' the subreport list. For non-quotes the method then checks advances or vouchers and, when
' VeriFactu is active, renders a QR image to disk. Results go to listaResultado, listaSubInforme
' and listaObservaciones, and shared flags such as esFacturaSimplificada and TieneIRPF are written
' along the way.
Imports System.IO
Imports System.Management
Imports System.Text
Imports ComprobacionQR.listadoQR
Imports ComprobacionQR.ws_consulta_facturas
Imports ComprobacionQR.WSRecepSuministroIB
Imports ThoughtWorks.QRCode.Codec.QRCodeEncoder
Imports ThoughtWorks.QRCode.Codec

Partial Public Class GenerarListadoVF
    ''' <summary>
    ''' The steps must run in this order. The header loop copies totals built by the first query,
    ''' the advance step reads the Numerico11 set in the header loop, and the QR and Texto50 passes
    ''' need ListaBases filled. With no rows from the first query every per-line assignment is
    ''' skipped, but the subreport and observations are still produced.
    ''' </summary>
    Public Sub CrearListadoTicket()
        Dim cabecera As String = cs_cabecera
        Dim veriFactu As Boolean = False
        Dim ListaBases As New List(Of DatosListados)
        Dim decimales As String = ""
        Dim irpfGlobal As Double = 0
        Dim baseImponibleGlobal As Double = 0
        Dim totalIva As Double = 0
        Dim totalTotal As Double = 0
        Dim dtApertura As DateTime = Date.Now
        Dim bloqueado As String = ""
        Dim observs As String = ""
        ' Both column-prefix strings start with the values used when esPresupuesto is True and are
        ' swapped when it is False. Every later SQL string is concatenated around them.
        Dim letraCampoCantidad As String = LetterToNumber(32917)
        Dim letraCampoIva As String = LetterToNumber(32958)
        If Not esPresupuesto Then
            letraCampoCantidad = LetterToNumber(10649)
            letraCampoIva = LetterToNumber(13545)
        End If
        ' vVerFac depends only on whether the upper-cased pie1 equals LetterToNumber(21089). It is
        ' later copied to Texto36 of every record.
        Dim vVerFac As String = LetterToNumber(21080)
        If UCase(pie1) = LetterToNumber(21089) Then
            vVerFac = LetterToNumber(21104)
        End If
        ' This is computed before any query because it decides below how Numerico6, totalIva and
        ' the global base are built.
        esFacturaSimplificada = EsVentaSimplificadaCada(letraCampoCantidad, NumeroVentaImprimir)
        Dim sql As String = LetterToNumber(21121) + letraCampoIva + LetterToNumber(21136) + letraCampoIva +
                            LetterToNumber(21175) + letraCampoIva + LetterToNumber(21218) + letraCampoIva +
                            LetterToNumber(21255) + letraCampoIva + LetterToNumber(21304) + letraCampoIva +
                            LetterToNumber(21343) + letraCampoIva + LetterToNumber(21388) + letraCampoIva +
                            LetterToNumber(21554)
        If Not esPresupuesto Then
            sql += LetterToNumber(21571)
        End If
        sql = sql + LetterToNumber(21829) + letraCampoIva + LetterToNumber(21844) + letraCampoIva +
            LetterToNumber(21859) + CStr(NumeroVentaImprimir)
        ' Each row read becomes one DatosListados in ListaBases. The reader is closed after the
        ' loop, before dr1 is reused.
        Dim dr1 As DataTableReader = conexionBD.ConsultaBD_DataTableReader(sql)

        While dr1.Read
            Dim nuevoreg As New DatosListados
            nuevoreg.Numerico1 = NumeroVentaImprimir
            nuevoreg.Texto18 = CStr(dr1(LetterToNumber(21974)))
            nuevoreg.Texto19 = CStr(dr1(LetterToNumber(14100)))
            ' Once a row matches, veriFactu stays True and later rows skip the Contains check.
            If (Not veriFactu) Then
                If (dr1(LetterToNumber(14100)).ToString().Contains(LetterToNumber(24360))) Then
                    veriFactu = True
                End If
            End If
            nuevoreg.Numerico2 = CDbl(dr1(LetterToNumber(3664)))
            nuevoreg.Numerico3 = CDbl(dr1(LetterToNumber(14027)))
            nuevoreg.Numerico4 = CDbl(dr1(LetterToNumber(14081)))
            nuevoreg.Numerico5 = CDbl(dr1(LetterToNumber(14056)))
            nuevoreg.Numerico6 = CDbl(dr1(LetterToNumber(14230)))
            ' For non-simplified documents Numerico6 adds column LetterToNumber(10979) to the row
            ' value. Simplified documents keep the plain value and instead subtract that column
            ' once from the totals after the header row is read.
            If Not esFacturaSimplificada Then
                nuevoreg.Numerico6 = dr1(LetterToNumber(14230)) + dr1(LetterToNumber(10979))
            End If
            nuevoreg.Texto30 = ""
            ' Texto30 is built only for non-quotes. When both the LetterToNumber(24367) and
            ' LetterToNumber(24539) columns are non-null, the second block replaces the text from
            ' the first rather than appending to it.
            If (Not esPresupuesto) Then
                If (Not IsDBNull(dr1(LetterToNumber(24367)))) Then
                    nuevoreg.Texto30 = LetterToNumber(24390) & dr1(LetterToNumber(24435))
                    If Not IsDBNull(dr1(LetterToNumber(24458))) Then
                        nuevoreg.Texto30 = nuevoreg.Texto30 + LetterToNumber(24485) & dr1(LetterToNumber(24512))
                    End If
                End If
                If Not IsDBNull(dr1(LetterToNumber(24539))) Then
                    nuevoreg.Texto30 = LetterToNumber(24570) & dr1(LetterToNumber(24539))
                    If Not IsDBNull(dr1(LetterToNumber(24613))) Then
                        nuevoreg.Texto30 = nuevoreg.Texto30 + LetterToNumber(24485) & dr1(LetterToNumber(24648))
                    End If
                End If
            End If
            ' These are running totals over all rows. They are copied unchanged onto every record
            ' once the header row is read, so all lines carry the same document totals.
            baseImponibleGlobal = baseImponibleGlobal + dr1(LetterToNumber(14230))
            totalIva = totalIva + (dr1(LetterToNumber(14230)) + dr1(LetterToNumber(14081)))
            totalTotal = totalTotal + dr1(LetterToNumber(14081))
            ListaBases.Add(nuevoreg)
        End While
        dr1.Close()

        ' qrlista defaults to a file under the startup path and switches to the logo file only
        ' when that file exists there. It ends up in Texto35 of each record.
        Dim qrlista As String = Application.StartupPath & LetterToNumber(33201)
        If IsDBNull(nombreImagenLogo) Or nombreImagenLogo.Length > 0 Then
            If System.IO.File.Exists(Application.StartupPath & LetterToNumber(26378) & nombreImagenLogo) Then
                qrlista = Application.StartupPath & LetterToNumber(26378) & nombreImagenLogo
            End If
        End If

        sql = LetterToNumber(21121) + letraCampoCantidad + LetterToNumber(24683) + letraCampoCantidad +
            LetterToNumber(22053) + letraCampoCantidad + LetterToNumber(24716) + letraCampoCantidad +
            LetterToNumber(24755) + letraCampoCantidad + LetterToNumber(24784) + letraCampoCantidad +
            LetterToNumber(24845) + letraCampoCantidad + LetterToNumber(24896) + letraCampoCantidad +
            LetterToNumber(33238) &
            IIf(esPresupuesto, letraCampoCantidad + LetterToNumber(24950), "") &
            IIf(Not esPresupuesto, LetterToNumber(24985), "") &
            LetterToNumber(25056) & letraCampoCantidad & LetterToNumber(25071) & LetterToNumber(25120) &
            LetterToNumber(25169) & LetterToNumber(25212) & LetterToNumber(25277) & LetterToNumber(25330) &
            LetterToNumber(25385) & LetterToNumber(25432) & LetterToNumber(25483) & LetterToNumber(25548) &
            LetterToNumber(25613) & LetterToNumber(25682) & LetterToNumber(25751) & LetterToNumber(25820) &
            LetterToNumber(21829) & letraCampoCantidad & LetterToNumber(25879) & letraCampoCantidad &
            LetterToNumber(25926) & LetterToNumber(21844) & letraCampoCantidad & LetterToNumber(22456) &
            NumeroVentaImprimir
        ' Only the first row of this query is used. If it returns none, the records get no header
        ' data, decimales stays empty and irpfGlobal stays 0.
        dr1 = conexionBD.ConsultaBD_DataTableReader(sql)
        If dr1.Read Then
            If (Not IsDBNull(dr1(LetterToNumber(16467)))) Then
                If dr1(LetterToNumber(16467)) <> 0 Then
                    decimales = LetterToNumber(25979)
                    irpfGlobal = CDbl(dr1(LetterToNumber(16467)))
                End If
            End If
            ' This column is checked after LetterToNumber(16467), so when both are non-zero this
            ' one wins for decimales and irpfGlobal.
            If (Not IsDBNull(dr1(LetterToNumber(16436)))) Then
                If dr1(LetterToNumber(16436)) <> 0 Then
                    decimales = LetterToNumber(25988)
                    irpfGlobal = CDbl(dr1(LetterToNumber(16436)))
                End If
            End If
            If esFacturaSimplificada Then
                totalIva = totalIva - dr1(LetterToNumber(10979))
                ' MidpointRounding.AwayFromZero moves halves away from zero. With numeroDecimales
                ' = 0, 2.5 becomes 3, where the default to-even rounding gives 2.
                baseImponibleGlobal = Math.Round(baseImponibleGlobal - dr1(LetterToNumber(10979)), numeroDecimales, MidpointRounding.AwayFromZero)
            End If

            ' dr1 stays on the header row for the whole loop, so each record receives the same
            ' header values. bloqueado and observs therefore end with the same value whatever the
            ' number of lines, and stay empty when ListaBases is empty.
            For Each datoauxiliar As DatosListados In ListaBases
                datoauxiliar.Texto31 = IIf(esFacturaSimplificada, LetterToNumber(468), LetterToNumber(13294))
                datoauxiliar.Numerico30 = numeroDecimales
                datoauxiliar.Numerico7 = totalIva
                datoauxiliar.Numerico8 = totalTotal
                datoauxiliar.Numerico9 = baseImponibleGlobal
                datoauxiliar.Numerico10 = dr1(LetterToNumber(10979))
                datoauxiliar.Numerico11 = dr1(LetterToNumber(10968))
                datoauxiliar.Texto21 = decimales
                datoauxiliar.Numerico20 = irpfGlobal
                datoauxiliar.Fecha1 = dr1(LetterToNumber(10909))
                datoauxiliar.Texto20 = textoTicket
                ' A positive LetterToNumber(26022) value selects the customer data path. Otherwise
                ' Texto8 gets a fixed text and the other address fields are blanked, while Texto45
                ' is left as it was.
                If dr1(LetterToNumber(26022)) > 0 Then
                    Dim cliente_nombre = ""
                    Dim cliente_direccion = ""
                    Dim lugar_entrega_direccion = ""
                    Dim lugar_entrega_localidad = ""
                    Dim cliente_codigopostal = ""
                    Dim cliente_localidad = ""
                    Dim atiende = ""
                    Dim telefono = ""
                    Dim referencia_auxiliar = ""
                    Dim dtsDirecciones_se_han_cargado As Boolean = False

                    ' The delivery query runs once per record, inside this loop. When it returns a
                    ' row, that row replaces all customer fields, and null columns become empty
                    ' strings.
                    If VerEnvio_Seguimiento_Activado Then
                        Dim sql_envio = LetterToNumber(33626) + CStr(NumeroVentaImprimir) + LetterToNumber(34012)

                        Dim dt_envio = conexionBD.ConsultaBD_DataTableReader(sql_envio)
                        If dt_envio.Read Then
                            cliente_nombre = IIf(IsDBNull(dt_envio(LetterToNumber(12995))), "", dt_envio(LetterToNumber(12995)))
                            cliente_direccion = IIf(IsDBNull(dt_envio(LetterToNumber(13478))), "", dt_envio(LetterToNumber(13478)))
                            lugar_entrega_direccion = IIf(IsDBNull(dt_envio(LetterToNumber(34037))), "", dt_envio(LetterToNumber(34037)))
                            lugar_entrega_localidad = IIf(IsDBNull(dt_envio(LetterToNumber(34066))), "", dt_envio(LetterToNumber(34066)))
                            cliente_codigopostal = IIf(IsDBNull(dt_envio(LetterToNumber(13381))), "", dt_envio(LetterToNumber(13381)))
                            cliente_localidad = IIf(IsDBNull(dt_envio(LetterToNumber(13139))), "", dt_envio(LetterToNumber(13139)))
                            atiende = IIf(IsDBNull(dt_envio(LetterToNumber(13463))), "", dt_envio(LetterToNumber(13463)))
                            telefono = IIf(IsDBNull(dt_envio(LetterToNumber(26072))), "", dt_envio(LetterToNumber(26072)))
                            referencia_auxiliar = IIf(IsDBNull(dt_envio(LetterToNumber(26164))), "", dt_envio(LetterToNumber(26164)))
                            dtsDirecciones_se_han_cargado = True

                        End If
                        dt_envio.Close()
                    End If

                    ' Without a delivery row, the same fields come from the header row, with null
                    ' columns mapped to empty strings.
                    If dtsDirecciones_se_han_cargado Then
                        datoauxiliar.Texto8 = cliente_nombre
                        datoauxiliar.Texto9 = cliente_codigopostal
                        datoauxiliar.Texto10 = cliente_direccion
                        datoauxiliar.Texto11 = cliente_localidad
                        datoauxiliar.Texto12 = telefono
                        datoauxiliar.Texto13 = atiende
                        datoauxiliar.Texto14 = lugar_entrega_direccion
                        datoauxiliar.Texto15 = lugar_entrega_localidad
                        datoauxiliar.Texto45 = referencia_auxiliar
                    Else
                        datoauxiliar.Texto8 = IIf(IsDBNull(dr1(LetterToNumber(12995))), "", dr1(LetterToNumber(12995)))
                        datoauxiliar.Texto9 = IIf(IsDBNull(dr1(LetterToNumber(13381))), "", dr1(LetterToNumber(13381)))
                        datoauxiliar.Texto10 = IIf(IsDBNull(dr1(LetterToNumber(26043))), "", dr1(LetterToNumber(26043)))
                        datoauxiliar.Texto11 = IIf(IsDBNull(dr1(LetterToNumber(13139))), "", dr1(LetterToNumber(13139)))
                        datoauxiliar.Texto12 = IIf(IsDBNull(dr1(LetterToNumber(26072))), "", dr1(LetterToNumber(26072)))
                        datoauxiliar.Texto13 = IIf(IsDBNull(dr1(LetterToNumber(26091))), "", dr1(LetterToNumber(26091)))
                        datoauxiliar.Texto14 = IIf(IsDBNull(dr1(LetterToNumber(26106))), "", dr1(LetterToNumber(26106)))
                        datoauxiliar.Texto15 = IIf(IsDBNull(dr1(LetterToNumber(26135))), "", dr1(LetterToNumber(26135)))
                        datoauxiliar.Texto45 = IIf(IsDBNull(dr1(LetterToNumber(26164))), "", dr1(LetterToNumber(26164)))
                    End If
                Else
                    datoauxiliar.Texto8 = LetterToNumber(26175)
                    datoauxiliar.Texto9 = ""
                    datoauxiliar.Texto10 = ""
                    datoauxiliar.Texto11 = ""
                    datoauxiliar.Texto12 = ""
                    datoauxiliar.Texto13 = ""
                    datoauxiliar.Texto14 = ""
                    datoauxiliar.Texto15 = ""
                End If

                datoauxiliar.Texto16 = IIf(esPresupuesto, LetterToNumber(34206), LetterToNumber(8246))

                ' Each header and footer field falls back to a fixed text, or to an empty string,
                ' when the configured value is empty. cabecera is the local copy of cs_cabecera
                ' taken at the start.
                datoauxiliar.Texto1 = IIf(cabecera.Length = 0, LetterToNumber(26426), cabecera)
                datoauxiliar.Texto2 = IIf(cabe2.Length = 0, LetterToNumber(26467), cabe2)
                datoauxiliar.Texto7 = IIf(cabe7.Length = 0, LetterToNumber(30564), cabe7)
                datoauxiliar.Texto3 = IIf(cabe3.Length = 0, LetterToNumber(34229), cabe3)
                datoauxiliar.Texto6 = IIf(cabe6.Length = 0, LetterToNumber(26514), cabe6)
                datoauxiliar.Texto4 = IIf(cabe4.Length = 0, "", cabe4)
                datoauxiliar.Texto5 = IIf(cabe5.Length = 0, LetterToNumber(26556), cabe5)
                datoauxiliar.Texto25 = IIf(pie1.Length = 0, "", pie1)
                datoauxiliar.Texto26 = IIf(pie2.Length = 0, "", pie2)
                datoauxiliar.Texto27 = IIf(pie3.Length = 0, "", pie3)
                datoauxiliar.Texto34 = TextoVentaSimplificada
                datoauxiliar.Texto35 = qrlista
                datoauxiliar.Texto36 = vVerFac
                ' Texto17 starts with the document year and a separator only when
                ' chkMostrarAnyoRectificativa is set.
                datoauxiliar.Texto17 = IIf(chkMostrarAnyoRectificativa, Year(dr1(LetterToNumber(10909))) & LetterToNumber(12366), "")
                If Not esPresupuesto Then
                    datoauxiliar.Texto17 += cadenarefsufijo
                    If datoauxiliar.Texto17.Length > 0 Then
                        datoauxiliar.Texto17 += LetterToNumber(12366)
                        ' Str puts a leading space before a non-negative number, so its length is
                        ' the digit count plus one. For NumeroVentaImprimir = 1234, Str gives "
                        ' 1234" of length 5, so i2 runs 0 to 3 and the LetterToNumber(26591) text
                        ' is appended four times. From eight digits up the bound is below 0 and
                        ' nothing is appended.
                        For i2 As Integer = 0 To 8 - Str(NumeroVentaImprimir).Length
                            datoauxiliar.Texto17 += LetterToNumber(26591)
                        Next
                    End If
                End If
                datoauxiliar.Texto22 = CDTO_Rectificar
                datoauxiliar.Texto28 = CommentVentaComision
                datoauxiliar.Numerico29 = CImporteDev
                datoauxiliar.Numerico28 = IMVentaCajero
                ' A value of -1 sets bloqueado. This method only sets the flag and never clears
                ' it.
                If Not IsDBNull(dr1(LetterToNumber(26594))) Then
                    If dr1(LetterToNumber(26594)) = -1 Then

                        bloqueado = LetterToNumber(26619)
                    End If
                End If
                If Not esPresupuesto Then
                    observs = LetterToNumber(26634) & IIf(IsDBNull(dr1(LetterToNumber(26643))), "", dr1(LetterToNumber(26643)))
                    observs = observs & IIf(IsDBNull(dr1(LetterToNumber(26676))), "", LetterToNumber(26709) & dr1(LetterToNumber(26676)))
                    observs = observs & IIf(IsDBNull(dr1(LetterToNumber(26714))), "", LetterToNumber(26709) & dr1(LetterToNumber(26714)))
                    observs = observs + LetterToNumber(26747)
                    ' When the LetterToNumber(26798) column is null, the date column
                    ' LetterToNumber(10909) is appended instead.
                    observs = observs & IIf(IsDBNull(dr1(LetterToNumber(26798))), dr1(LetterToNumber(10909)), dr1(LetterToNumber(26798)))
                End If

                If esPresupuesto AndAlso Not IsDBNull(dr1(LetterToNumber(34276))) Then
                    datoauxiliar.Texto22 = datoauxiliar.Texto22 + LetterToNumber(34305) & dr1(LetterToNumber(34276))
                End If
            Next
        End If

        Dim ListaSub As New List(Of DatosListados)
        ' The two query texts differ only in their first part. Both take NumeroVentaImprimir and
        ' end with the same LetterToNumber(27410) suffix.
        If Not esFacturaSimplificada Then
            sql = LetterToNumber(26831) + letraCampoIva + LetterToNumber(27099) + CStr(NumeroVentaImprimir)
        Else
            sql = LetterToNumber(27142) + letraCampoIva + LetterToNumber(27099) + CStr(NumeroVentaImprimir)
        End If
        sql = sql + LetterToNumber(27410)
        dr1 = conexionBD.ConsultaBD_DataTableReader(sql)
        ' Each row becomes one subreport record carrying four numeric columns plus
        ' TextoVentaSimplificada and the decimal count.
        While dr1.Read()
            Dim nuevoreg2 As New DatosListados
            nuevoreg2.Numerico1 = CDbl(dr1(LetterToNumber(27457)))
            nuevoreg2.Numerico2 = CDbl(dr1(LetterToNumber(14896)))
            nuevoreg2.Numerico3 = CDbl(dr1(LetterToNumber(27472)))
            nuevoreg2.Numerico4 = CDbl(dr1(LetterToNumber(27489)))

            nuevoreg2.Texto34 = TextoVentaSimplificada
            nuevoreg2.Numerico30 = numeroDecimales
            ListaSub.Add(nuevoreg2)
        End While
        InsertarColumnasListados()
        InserAnchoPdf()

        Dim cadenaIrpf As String = ""
        Dim HaySaldoVale As Boolean = False
        If Not esPresupuesto Then
            ' When the first query returned no lines the balance starts at 0.
            Dim baseRestante As Double = If(ListaBases.Count > 0, ListaBases(0).Numerico11, 0)
            Dim hayAnticipos As Boolean = False
            sql = LetterToNumber(27504) + CStr(NumeroVentaImprimir)
            dr1 = conexionBD.ConsultaBD_DataTableReader(sql)
            ' A zero in column LetterToNumber(27732) leads to the advance lookup below, and any
            ' other value sets HaySaldoVale directly. With no row, neither flag changes.
            If dr1.Read Then
                If dr1(LetterToNumber(27732)) = 0 Then
                    hayAnticipos = True
                Else
                    HaySaldoVale = True
                End If
            End If
            If hayAnticipos Then
                Dim esCampoIva As Boolean = True
                If letraCampoCantidad = LetterToNumber(10649) Then
                    esCampoIva = False
                Else
                    esCampoIva = True
                End If
                ' CStr of a Boolean yields "True" or "False", which is inserted into the SQL text
                ' as is.
                sql = LetterToNumber(27749) + CStr(NumeroVentaImprimir) + LetterToNumber(28361) + CStr(esCampoIva) + LetterToNumber(4391)
                sql = sql + LetterToNumber(28527)
                dr1 = conexionBD.ConsultaBD_DataTableReader(sql)
                Dim drsAnticipos As DataTable = conexionBD.ConsultaBD_DataTable(sql)
                ' Any returned row sets HaySaldoVale, which later suppresses the observation
                ' entries.
                If drsAnticipos.Rows.Count > 0 Then
                    HaySaldoVale = True
                    For Each row As DataRow In drsAnticipos.Rows
                        baseRestante = Math.Round(baseRestante - row(LetterToNumber(28572)), numeroDecimales, MidpointRounding.AwayFromZero)
                        ' Each row overwrites cadenaIrpf, so after the loop it holds the last
                        ' row's value in query order. With no rows it stays empty.
                        cadenaIrpf = CStr(row(LetterToNumber(28613)))
                    Next
                End If

                ' With MuestraPagos set, Texto16 on every record is replaced, overriding the value
                ' chosen by esPresupuesto in the header loop.
                If (MuestraPagos) Then
                    For Each datoauxiliar As DatosListados In ListaBases
                        datoauxiliar.Texto16 = LetterToNumber(28659)
                    Next
                End If
            End If
        End If
        If Not esPresupuesto AndAlso VerifactuActivado Then
            Dim QRcode As String = ""
            Dim URLcode As String = ""
            Dim drVerifactu As DataTableReader
            If VerifactuActivado Then
                ' Null QR or URL columns become empty strings. With no row both stay empty, and no
                ' image is made.
                drVerifactu = conexionBD.ConsultaBD_DataTableReader(LetterToNumber(34565) & CStr(NumeroVentaImprimir))
                If drVerifactu.Read Then
                    QRcode = IIf(IsDBNull(drVerifactu(LetterToNumber(15034))), "", drVerifactu(LetterToNumber(15034)))
                    URLcode = IIf(IsDBNull(drVerifactu(LetterToNumber(34684))), "", drVerifactu(LetterToNumber(34684)))
                End If
                drVerifactu.Close()
                ' In online mode every record gets the same Texto32 text.
                If FuncionesComunes.VeriFactuModoOnline(conexionBD) Then
                    For Each datoauxiliar As DatosListados In ListaBases
                        datoauxiliar.Texto32 = LetterToNumber(322104)
                    Next
                End If

                Dim altoPoder As Single = 30
                If URLcode.Length > 0 Then
                    ' These are an opaque white background and an opaque black foreground, passed
                    ' as ARGB integers and rebuilt into colours for the encoder.
                    Dim backColor As Integer = Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb()
                    Dim foreColor As Integer = Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb()
                    Dim codec As QRCodeEncoder
                    Dim imgener As System.Drawing.Image = Nothing
                    codec = New QRCodeEncoder()
                    codec.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                    codec.QRCodeScale = Int32.Parse(3)
                    codec.QRCodeVersion = 0

                    codec.QRCodeBackgroundColor = Drawing.Color.FromArgb(backColor)
                    codec.QRCodeForegroundColor = Drawing.Color.FromArgb(foreColor)
                    ' Any exception from encoding or saving is caught without action, so Texto33
                    ' stays unset and the report is still built. Finally disposes the image in
                    ' both cases.
                    Try
                        imgener = codec.Encode(URLcode, System.Text.Encoding.UTF8)
                        altoPoder = imgener.Height
                        ' The PNG is written to a fixed name under the startup path, so each call
                        ' replaces the previous file, and every record points to it.
                        imgener.Save(Application.StartupPath & LetterToNumber(322161), System.Drawing.Imaging.ImageFormat.Png)
                        For Each datoauxiliar As DatosListados In ListaBases
                            datoauxiliar.Texto33 = Application.StartupPath & LetterToNumber(322161)
                        Next
                    Catch ex As Exception

                    Finally
                        If imgener IsNot Nothing Then
                            imgener.Dispose()
                        End If
                    End Try
                End If
            End If
        End If
        ' Observations are added only when HaySaldoVale is False. A blocked document gets two
        ' entries; otherwise a single entry chosen by esPresupuesto is added.
        If Not HaySaldoVale Then
            If bloqueado.Length > 0 Then
                Dim auxdatos0 As New DatosListados
                auxdatos0.Texto1 = LetterToNumber(34464) + bloqueado
                Me.listaObservaciones.Add(auxdatos0)
                Dim auxdatos As New DatosListados
                auxdatos.Texto1 = LetterToNumber(34501) + observs
                Me.listaObservaciones.Add(auxdatos)
            Else
                Dim auxdatos2 As New DatosListados
                auxdatos2.Texto1 = IIf(esPresupuesto, LetterToNumber(34206), LetterToNumber(8246)) & LetterToNumber(34528)
                Me.listaObservaciones.Add(auxdatos2)
            End If
        End If
        ' cadenaIrpf is written to every record even when empty, so all records share one Texto50.
        For Each datoauxiliar As DatosListados In ListaBases
            datoauxiliar.Texto50 = cadenaIrpf
        Next
        ' The lists are assigned by reference, so these same records are what listaResultado and
        ' listaSubInforme expose.
        Me.listaResultado = ListaBases
        Me.listaSubInforme = ListaSub
        ' TieneIRPF is only set to True here. This method never sets it back to False.
        If (irpfGlobal <> 0) Then
            TieneIRPF = True
        End If
    End Sub


End Class
