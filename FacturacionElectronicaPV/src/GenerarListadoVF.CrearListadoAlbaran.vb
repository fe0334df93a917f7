' Builds the data rows for printing sale NumeroVentaImprimir, filling the class fields
' listaResultado and listaSubInforme and appending entries to listaObservaciones. A first query
' yields one DatosListados per line and keeps running sums. A single-row second query then stamps
' header, totals, company, bank and observation data onto every one of those lines. A third query
' builds the breakdown list, and a fourth decides whether payment history or observation text goes
' into listaObservaciones. The imprimiendoAbono field is set first because it changes the line
' totals, the sums and which breakdown query runs.
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class GenerarListadoVF

    Public Sub CrearListadoAlbaran()

        ' The company text is copied once here and used at the Texto1 assignment, which falls back
        ' to a fixed text when this copy is empty.
        Dim MensajeInformativo As String = EmpImpl

        ' Each flag latches to True the first time any line's value matches, and nothing in this
        ' method resets it.
        Dim CuotasCero As Boolean = False
        Dim BaseImponibleCero As Boolean = False

        ' Descuentos, Cuotas and Totales are summed over every line of the first query. They are
        ' then copied unchanged onto every line in the header loop.
        Dim listaPrincipal As New List(Of DatosListados)
        Dim FormaPago As String = ""
        Dim BaseImponible As Double = 0
        Dim Descuentos As Double = 0
        Dim Cuotas As Double = 0
        Dim Totales As Double = 0
        Dim ConfiguracionFechaFactura As Date = Date.Now

        Dim Observacion1 As String = ""
        Dim Observacion2 As String = ""


        Dim Zona As String = I18N.tTicket(37910)

        ' Evaluated once, before any loop; it selects which set of header columns fills Texto10
        ' and Texto12 to Texto15 when no bank-situation row is used.
        Dim UsarDatosParaEnvio As Boolean = UsarDatosEnvio()


        Dim SlogalEmpresa As String = I18N.tTicket(21080)

        ' The comparison is case-insensitive on the stored country, because UCase upper-cases
        ' PaisFacturacion before it is compared with the key text.
        If UCase(PaisFacturacion) = I18N.tTicket(21089) Then
            SlogalEmpresa = I18N.tTicket(21104)
        End If

        ' imprimiendoAbono is a class field, not a local. It must be set before the first loop
        ' because it decides whether Numerico6 adds the extra column, whether the sums are
        ' reduced, and which breakdown SQL runs.
        imprimiendoAbono = ConsultaBD_DatoBooleano(I18N.tTicket(37925), NumeroVentaImprimir)

        Dim SQL As String = I18N.tTicket(37958) & NumeroVentaImprimir
        Dim DatosReader As DataTableReader = ConexionBD.ConsultaBD_DataTableReader(SQL)


        ' One DatosListados is created per returned row, in query order. If no row is returned,
        ' listaPrincipal stays empty and the later per-line loops do nothing.
        While DatosReader.Read
            Dim nuevaLinea As New DatosListados

            nuevaLinea.Numerico1 = NumeroVentaImprimir

            nuevaLinea.Texto18 = DatosReader(I18N.tTicket(21974))
            nuevaLinea.Texto19 = DatosReader(I18N.tTicket(14100))
            If CuotasCero = False Then
                If DatosReader(I18N.tTicket(14100)).ToString.Contains(I18N.tTicket(24360)) Then
                    CuotasCero = True
                End If
            End If
            If BaseImponibleCero = False Then
                ' The call is late-bound: it invokes, at run time, the
                ' Microsoft.VisualBasic.Strings member whose name comes from the tTicket key,
                ' passing the column value. It then tests the string form of the result.
                If Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Microsoft.VisualBasic.Strings), I18N.tTicket(33171), New Object() {DatosReader(I18N.tTicket(14100))}, Nothing, Nothing, Nothing).ToString.Contains(I18N.tTicket(33182)) Then
                    BaseImponibleCero = True
                End If
            End If

            'base
            nuevaLinea.Numerico2 = DatosReader(I18N.tTicket(3664))
            'dto
            nuevaLinea.Numerico3 = DatosReader(I18N.tTicket(14027))
            'cuotas
            nuevaLinea.Numerico4 = DatosReader(I18N.tTicket(14081))
            'cuotas RE
            nuevaLinea.Numerico5 = DatosReader(I18N.tTicket(14056))
            'total
            nuevaLinea.Numerico6 = DatosReader(I18N.tTicket(14230))

            ' For normal prints, the line total is the stored total plus a second column. For
            ' abono prints, Numerico6 keeps the plain stored total set just above.
            If imprimiendoAbono = False Then
                nuevaLinea.Numerico6 = DatosReader(I18N.tTicket(14230)) + DatosReader(I18N.tTicket(10979))
            End If

            'total de base 
            Descuentos += DatosReader(I18N.tTicket(14230))

            'total cuotas
            Cuotas += DatosReader(I18N.tTicket(14230)) + DatosReader(I18N.tTicket(14081))
            'total
            Totales += DatosReader(I18N.tTicket(14081))

            listaPrincipal.Add(nuevaLinea)
        End While

        ' The reader is closed before the variable is reused for the header query.
        DatosReader.Close()


        ' The default footer image path is the startup path plus a fixed suffix. It is replaced
        ' only when the configured file actually exists under the startup path.
        Dim rutaImagenPie As String = Application.StartupPath & I18N.tTicket(33201)

        If IsDBNull(RutaImagenPieFactura) Or RutaImagenPieFactura.Length > 0 Then
            If System.IO.File.Exists(Application.StartupPath & I18N.tTicket(26378) & RutaImagenPieFactura) Then
                rutaImagenPie = Application.StartupPath & I18N.tTicket(26378) & RutaImagenPieFactura
            End If
        End If

        Dim FormaAdicional As String = ""

        ' FormaAdicional is empty here, so the SQL is just the two key texts around the sale
        ' number.
        SQL = I18N.tTicket(38624) & FormaAdicional & I18N.tTicket(40236) & NumeroVentaImprimir

        DatosReader = ConexionBD.ConsultaBD_DataTableReader(SQL)


        ' Only the first returned row is used. Without one, no line gets totals, company, bank or
        ' observation data, and Observacion1 stays empty.
        If DatosReader.Read Then
            If IsDBNull(DatosReader(I18N.tTicket(16467))) = False Then
                If DatosReader(I18N.tTicket(16467)) <> 0 Then
                    FormaPago = I18N.tTicket(25979)
                    BaseImponible = DatosReader(I18N.tTicket(16467))
                End If
            End If

            ' This check runs after the first one, so when both columns are non-zero the second
            ' wins. For example, with values 50 and 80, FormaPago takes the second text and
            ' BaseImponible becomes 80.
            If IsDBNull(DatosReader(I18N.tTicket(16436))) = False Then
                If DatosReader(I18N.tTicket(16436)) <> 0 Then
                    FormaPago = I18N.tTicket(25988)
                    BaseImponible = DatosReader(I18N.tTicket(16436))
                End If
            End If

            ' For abono prints the same header column is subtracted from both sums; only
            ' Descuentos is rounded. With two decimals, 121.456 minus 21 gives 100.456, which
            ' rounds to 100.46 using AwayFromZero.
            If imprimiendoAbono Then
                Cuotas = Cuotas - DatosReader(I18N.tTicket(10979))
                Descuentos = Math.Round(Descuentos - DatosReader(I18N.tTicket(10979)), Me.NumeroDecimales, MidpointRounding.AwayFromZero)
            End If

            For Each texil As DatosListados In listaPrincipal
                texil.Texto31 = IIf(imprimiendoAbono, I18N.tTicket(468), I18N.tTicket(13294))
                texil.Numerico30 = Me.NumeroDecimales
                texil.Numerico7 = Cuotas
                texil.Numerico8 = Totales
                texil.Numerico9 = Descuentos
                texil.Numerico10 = DatosReader(I18N.tTicket(10979))
                texil.Numerico11 = DatosReader(I18N.tTicket(10968))

                texil.Texto21 = FormaPago
                texil.Numerico20 = BaseImponible
                texil.Fecha1 = DatosReader(I18N.tTicket(10909))
                texil.Texto20 = TextoFacturar

                Dim CuentaBanco1 As String = ""
                Dim EntidadBanco1 As String = ""
                Dim CuentaBanco2 As String = ""
                Dim EntidadBanco2 As String = ""
                Dim CuentaBanco3 As String = ""
                Dim EntidadBanco3 As String = ""
                Dim CuentaBanco4 As String = ""
                Dim EntidadBanco4 As String = ""
                Dim UsarcuentaBanco As Boolean = False

                ' The bank-situation query runs inside the line loop, once per line, with the same
                ' SQL each time. Its reader is closed after each use.
                If UsarSituacionBanco Then
                    Dim SqlSituación As String = I18N.tTicket(33626) & NumeroVentaImprimir & I18N.tTicket(40538)
                    Dim DatosReaderSituacon = ConexionBD.ConsultaBD_DataTableReader(SqlSituación)
                    ' UsarcuentaBanco becomes True only when that query returns a row. Otherwise
                    ' the bank fields fall back to the header row below. Null columns become empty
                    ' strings.
                    If DatosReaderSituacon.Read Then
                        CuentaBanco1 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(12995))), "", DatosReaderSituacon(I18N.tTicket(12995)))
                        EntidadBanco1 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(13478))), "", DatosReaderSituacon(I18N.tTicket(13478)))

                        CuentaBanco2 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(34037))), "", DatosReaderSituacon(I18N.tTicket(34037)))
                        EntidadBanco2 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(34066))), "", DatosReaderSituacon(I18N.tTicket(34066)))

                        CuentaBanco3 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(13381))), "", DatosReaderSituacon(I18N.tTicket(13381)))
                        EntidadBanco3 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(13139))), "", DatosReaderSituacon(I18N.tTicket(13139)))

                        CuentaBanco4 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(13463))), "", DatosReaderSituacon(I18N.tTicket(13463)))
                        EntidadBanco4 = IIf(IsDBNull(DatosReaderSituacon(I18N.tTicket(26072))), "", DatosReaderSituacon(I18N.tTicket(26072)))
                        UsarcuentaBanco = True
                    End If
                    DatosReaderSituacon.Close()
                End If

                ' The mapping is not in numeric order: account 1 goes to Texto8, account 3 to
                ' Texto9, account 4 to Texto13 and account 2 to Texto14. The report layout reads
                ' these exact slots.
                If UsarcuentaBanco Then
                    texil.Texto8 = CuentaBanco1
                    texil.Texto9 = CuentaBanco3
                    texil.Texto10 = EntidadBanco1
                    texil.Texto11 = EntidadBanco3
                    texil.Texto12 = EntidadBanco4
                    texil.Texto13 = CuentaBanco4
                    texil.Texto14 = CuentaBanco2
                    texil.Texto15 = EntidadBanco2
                Else
                    texil.Texto8 = IIf(IsDBNull(DatosReader(I18N.tTicket(12995))), "", DatosReader(I18N.tTicket(12995)))
                    texil.Texto9 = IIf(IsDBNull(DatosReader(I18N.tTicket(13381))), "", DatosReader(I18N.tTicket(13381)))


                    texil.Texto11 = IIf(IsDBNull(DatosReader(I18N.tTicket(13139))), "", DatosReader(I18N.tTicket(13139)))

                    If UsarDatosParaEnvio Then
                        texil.Texto10 = IIf(IsDBNull(DatosReader(I18N.tTicket(34095))), "", DatosReader(I18N.tTicket(34095)))
                        texil.Texto12 = IIf(IsDBNull(DatosReader(I18N.tTicket(34122))), "", DatosReader(I18N.tTicket(34122)))
                        texil.Texto13 = IIf(IsDBNull(DatosReader(I18N.tTicket(34139))), "", DatosReader(I18N.tTicket(34139)))
                        texil.Texto14 = IIf(IsDBNull(DatosReader(I18N.tTicket(34152))), "", DatosReader(I18N.tTicket(34152)))
                        texil.Texto15 = IIf(IsDBNull(DatosReader(I18N.tTicket(34179))), "", DatosReader(I18N.tTicket(34179)))
                    Else
                        texil.Texto10 = IIf(IsDBNull(DatosReader(I18N.tTicket(26043))), "", DatosReader(I18N.tTicket(26043)))
                        texil.Texto12 = IIf(IsDBNull(DatosReader(I18N.tTicket(26072))), "", DatosReader(I18N.tTicket(26072)))
                        texil.Texto13 = IIf(IsDBNull(DatosReader(I18N.tTicket(26091))), "", DatosReader(I18N.tTicket(26091)))
                        texil.Texto14 = IIf(IsDBNull(DatosReader(I18N.tTicket(26106))), "", DatosReader(I18N.tTicket(26106)))
                        texil.Texto15 = IIf(IsDBNull(DatosReader(I18N.tTicket(26135))), "", DatosReader(I18N.tTicket(26135)))
                    End If

                End If

                texil.Texto16 = Zona
                texil.Texto26 = Zona
                ' Each company field falls back to a fixed key text when empty; only the email
                ' falls back to an empty string.
                texil.Texto1 = IIf(MensajeInformativo.Length = 0, I18N.tTicket(26426), MensajeInformativo)

                texil.Texto2 = IIf(EmpDireccion.Length = 0, I18N.tTicket(26467), EmpDireccion)
                texil.Texto7 = IIf(EmpCiudad.Length = 0, I18N.tTicket(30564), EmpCiudad)
                texil.Texto3 = IIf(EmpNIF.Length = 0, I18N.tTicket(34229), EmpNIF)
                texil.Texto6 = IIf(EmpTelefono.Length = 0, I18N.tTicket(26514), EmpTelefono)
                texil.Texto4 = IIf(EmpEmail.Length = 0, "", EmpEmail)
                texil.Texto5 = IIf(EmpWeb.Length = 0, I18N.tTicket(26556), EmpWeb)
                texil.Texto34 = CadenaHuellaLeida
                texil.Texto35 = rutaImagenPie
                texil.Texto36 = SlogalEmpresa
                ' IIf evaluates both branches, so Year is applied to the header date even when
                ' LimitarAño is False. The date column therefore has to be convertible on every
                ' print.
                texil.Texto17 = IIf(LimitarAño, Year(DatosReader(I18N.tTicket(10909))), "")
                texil.Texto22 = TextoDatosEnvio
                texil.Texto28 = MuestraVendedor
                texil.Texto25 = IIf(PaisFacturacion.Length = 0, "", PaisFacturacion)
                texil.Texto26 = IIf(EmpNorma.Length = 0, "", EmpNorma)
                texil.Texto27 = IIf(VariosAlbaran.Length = 0, "", VariosAlbaran)


                texil.Numerico29 = PrevisualizarCodeBar
                texil.Numerico28 = ImprmirCodeBar


                ' Observacion1 is set only when the column holds -1; any other non-null value
                ' leaves it as it was.
                If IsDBNull(DatosReader(I18N.tTicket(26594))) = False Then
                    If DatosReader(I18N.tTicket(26594)) = -1 Then
                        Observacion1 = I18N.tTicket(26619)
                    End If
                End If
                ' Observacion2 is rebuilt from scratch on every line iteration. It consists of a
                ' prefix plus a field, then two optional parts each preceded by a separator text
                ' when not null, then a fixed text. At the end comes a date field, or the header
                ' date when that field is null.
                Observacion2 = I18N.tTicket(26634) & IIf(IsDBNull(DatosReader(I18N.tTicket(26643))), "", DatosReader(I18N.tTicket(26643)))

                Observacion2 = Observacion2 & IIf(IsDBNull(DatosReader(I18N.tTicket(26676))), "", I18N.tTicket(26709) & DatosReader(I18N.tTicket(26676)))
                Observacion2 = Observacion2 & IIf(IsDBNull(DatosReader(I18N.tTicket(26714))), "", I18N.tTicket(26709) & DatosReader(I18N.tTicket(26714)))

                Observacion2 = Observacion2 & I18N.tTicket(26747)

                Observacion2 = Observacion2 & IIf(IsDBNull(DatosReader(I18N.tTicket(26798))), DatosReader(I18N.tTicket(10909)), DatosReader(I18N.tTicket(26798)))
            Next

        End If


        Dim listaDesglose As New List(Of DatosListados)

        ' Abono and normal prints use different breakdown queries; both get the same suffix
        ' appended.
        If imprimiendoAbono = False Then
            SQL = I18N.tTicket(40563) & NumeroVentaImprimir
        Else
            SQL = I18N.tTicket(40903) & NumeroVentaImprimir
        End If
        SQL = SQL & I18N.tTicket(27410)

        DatosReader = ConexionBD.ConsultaBD_DataTableReader(SQL)


        ' Each breakdown row also carries CadenaHuellaLeida and the decimal count, because the
        ' sub-report reads them per row rather than from the main list.
        While DatosReader.Read
            Dim nuevaLinea As New DatosListados

            'index
            nuevaLinea.Numerico1 = DatosReader(I18N.tTicket(27457))
            'iva
            nuevaLinea.Numerico2 = DatosReader(I18N.tTicket(14896))
            'dto
            nuevaLinea.Numerico3 = DatosReader(I18N.tTicket(27472))
            'total
            nuevaLinea.Numerico4 = DatosReader(I18N.tTicket(27489))

            nuevaLinea.Texto34 = CadenaHuellaLeida
            nuevaLinea.Numerico30 = Me.NumeroDecimales

            listaDesglose.Add(nuevaLinea)

        End While



        ' Called before the payment and observation entries below are appended to
        ' listaObservaciones, so its entries come first.
        Call AnadirIrpfLista()
        Dim imprimioIrpfPosAlb As Boolean = False
        ' The balance starts from the first line's Numerico11, or 0 when the first query returned
        ' no row.
        Dim BaseImponibleBase As Double = If(listaPrincipal.Count > 0, listaPrincipal(0).Numerico11, 0)
        ' AbonoPagado is True only when the fourth query returns a row whose checked column equals
        ' 0. A non-zero value instead marks imprimioIrpfPosAlb, which suppresses the observation
        ' texts.
        Dim AbonoPagado As Boolean = False

        SQL = I18N.tTicket(41243) & NumeroVentaImprimir
        DatosReader = ConexionBD.ConsultaBD_DataTableReader(SQL)

        If DatosReader.Read Then
            If DatosReader(I18N.tTicket(27732)) = 0 Then
                AbonoPagado = True
            Else
                imprimioIrpfPosAlb = True
            End If
        End If

        If AbonoPagado Then

            SQL = I18N.tTicket(41475) & NumeroVentaImprimir & I18N.tTicket(42099)
            SQL = SQL & I18N.tTicket(28527)

            Dim DtPagos As DataTable = ConexionBD.ConsultaBD_DataTable(SQL)

            ' Any payment row also sets imprimioIrpfPosAlb, so the payment history replaces the
            ' observation texts further down.
            If DtPagos.Rows.Count > 0 Then

                imprimioIrpfPosAlb = True
                For Each dr As DataRow In DtPagos.Rows

                    ' The running balance drops by each payment in row order and is rounded every
                    ' step. Starting at 100 with payments of 30 and 25.5, the lines show 70 and
                    ' then 44.5.
                    BaseImponibleBase = Math.Round(BaseImponibleBase - dr(I18N.tTicket(28572)), Me.NumeroDecimales, MidpointRounding.AwayFromZero)

                    Dim nuevaLiena As New DatosListados
                    ' Each entry joins the payment date, amount, a third field and the remaining
                    ' balance with fixed separator texts.
                    nuevaLiena.Texto1 = dr(I18N.tTicket(10909)) & I18N.tTicket(28583) & dr(I18N.tTicket(28572)) & I18N.tTicket(28608) & dr(I18N.tTicket(28613)) & I18N.tTicket(28630) & BaseImponibleBase
                    listaObservaciones.Add(nuevaLiena)
                Next
            End If
        End If

        ' Overwrites the Texto16 zone text set in the header loop on every line.
        If MuestraPagos Then
            For Each dtoila As DatosListados In listaPrincipal
                dtoila.Texto16 = I18N.tTicket(42182)
            Next
        End If

        ' When neither payment history nor the non-zero flag applies, two observation lines are
        ' added if Observacion1 was set. Otherwise a single default text is added.
        If imprimioIrpfPosAlb = False Then
            If Observacion1.Length > 0 Then
                Dim nuevaLiena As New DatosListados
                nuevaLiena.Texto1 = I18N.tTicket(34464) & Observacion1
                listaObservaciones.Add(nuevaLiena)

                nuevaLiena = New DatosListados
                nuevaLiena.Texto1 = I18N.tTicket(34501) & Observacion2
                listaObservaciones.Add(nuevaLiena)
            Else
                Dim nuevaLiena As New DatosListados
                nuevaLiena.Texto1 = I18N.tTicket(42231)
                listaObservaciones.Add(nuevaLiena)
            End If
        End If

        ' traducirTexto is called once per label for every line, so each line gets its own copy of
        ' the translated captions.
        For Each texol As DatosListados In listaPrincipal
            texol.Texto48 = traducirTexto(ConexionBD, I18N.tTicket(34744))
            texol.Texto51 = traducirTexto(ConexionBD, I18N.tTicket(34757))
            texol.Texto29 = traducirTexto(ConexionBD, I18N.tTicket(28998))
            texol.Texto31 = traducirTexto(ConexionBD, I18N.tTicket(34780))
            texol.Texto52 = traducirTexto(ConexionBD, I18N.tTicket(34795))
            texol.Texto53 = traducirTexto(ConexionBD, I18N.tTicket(34806))
            texol.Texto45 = traducirTexto(ConexionBD, I18N.tTicket(8800))
            texol.Texto44 = traducirTexto(ConexionBD, I18N.tTicket(34817))
            texol.Texto47 = traducirTexto(ConexionBD, I18N.tTicket(28937))
            texol.Texto46 = traducirTexto(ConexionBD, I18N.tTicket(34840))
            texol.Texto37 = traducirTexto(ConexionBD, I18N.tTicket(28880))
            texol.Texto38 = traducirTexto(ConexionBD, I18N.tTicket(28897))
            texol.Texto39 = traducirTexto(ConexionBD, I18N.tTicket(28918))
            texol.Texto40 = traducirTexto(ConexionBD, I18N.tTicket(34867))
            texol.Texto43 = traducirTexto(ConexionBD, I18N.tTicket(34874))
            texol.Texto41 = traducirTexto(ConexionBD, I18N.tTicket(34885))
            texol.Texto42 = traducirTexto(ConexionBD, I18N.tTicket(34906))
            texol.Texto50 = traducirTexto(ConexionBD, I18N.tTicket(35727))
        Next

        ' Both result fields are replaced, not appended to; the previous contents are discarded.
        listaResultado = listaPrincipal
        listaSubInforme = listaDesglose

        ' TieneIRPF is only ever set to True here. A zero BaseImponible leaves whatever value it
        ' already had.
        If Not BaseImponible = 0 Then
            TieneIRPF = True
        End If


    End Sub


End Class
