' Builds the report data for one sale document, NumeroVentaImprimir, in one of two modes picked by
' the class field esPresupuesto, and leaves the results in class-level lists for the report to
' bind. Control runs through a fixed sequence of queries. The line query creates one DatosListados
' per row and accumulates totals. The header query then stamps totals, client, company, vehicle
' and numbering fields onto every one of those rows. A breakdown query fills a separate list, and
' observation and payment entries are appended to listaObservaciones. The order matters: header
' values overwrite fields on rows that must already exist, and the payment step reads the pending
' amount the header step stored in the first row.
Imports System.IO
Imports System.Drawing.Imaging
Imports Lookups
Imports ThoughtWorks.QRCode.Codec


Partial Public Class GenerarListado

#Region "Presupuesto Reparacion Talleres"
    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads class fields that must be set beforehand
    ''' (esPresupuesto, NumeroVentaImprimir, _connection, the company fields) and writes
    ''' listaResultado, listaSubInforme, listaObservaciones, impuestoIncluido and possibly
    ''' TieneIRPF.
    ''' </summary>
    Public Sub CrearListadoPresupuestoTalleres()
        Dim nomEmp As String = NomEmpresa
        Dim repTasas As Boolean = False
        Dim listaDatos As New List(Of DatosListados)
        Dim textoRetencion As String = ""
        Dim importeRetencion As Double = 0
        Dim totalBase As Double = 0
        Dim totalGeneral As Double = 0
        Dim totalImpuesto As Double = 0
        Dim texto As String = ""
        Dim texto2 As String = ""
        Dim usardirenvio As Boolean = False
        ' Two series names are kept. serieBD goes into the line and breakdown queries, and
        ' serieAux goes into the header query and into the helper lookups that take a series.
        Dim serieAux As String = StringTable.GetString(108822)
        Dim serieBD As String = StringTable.GetString(108863)
        If Not esPresupuesto Then
            serieAux = StringTable.GetString(44718)
            serieBD = StringTable.GetString(10627)
        End If
        ' usardirenvio is evaluated only in esPresupuesto mode. In the other mode it stays False,
        ' so the alternative address columns in the client block are never read.
        If esPresupuesto Then
            usardirenvio = UsarDatosEnvio()
        End If
        Dim logo As String = StringTable.GetString(95767)
        ' The country comparison uppercases only pais_emp. It matches only if the string table
        ' entry is itself upper case.
        If UCase(pais_emp) = StringTable.GetString(57290) Then
            logo = StringTable.GetString(57305)
        End If

        ' impuestoIncluido is a class field set here. It decides whether line amounts get another
        ' column added, whether the header step subtracts from the totals, and which way the
        ' breakdown splits base and tax.
        impuestoIncluido = ObtenerImpuestoIncluidoXNumVenta(serieAux, NumeroVentaImprimir)
        Dim regTaller As String = ObtenerRegTaller(_connection)
        ' tipoFac stays -1 in esPresupuesto mode, so the observations step further down always
        ' takes its payment/default branch there.
        Dim tipoFac As Integer = -1
        Dim datosClienteVehiculo As String = ""
        If Not esPresupuesto Then
            tipoFac = ObtenertipoFacturaTaller(_connection, serieAux, NumeroVentaImprimir)
        End If

        ' The series name is concatenated between fixed string table fragments, so the query text
        ' differs per mode.
        Dim SQL As String = StringTable.GetString(45248) & serieBD & StringTable.GetString(95776) & serieBD &
                            StringTable.GetString(95815) & serieBD & StringTable.GetString(95858) & serieBD &
                            StringTable.GetString(95895) & serieBD & StringTable.GetString(95944) & serieBD &
                            StringTable.GetString(95983) & serieBD & StringTable.GetString(96028) & serieBD &
                            StringTable.GetString(108902) & serieBD & StringTable.GetString(98850) & serieBD &
                            StringTable.GetString(96065) & serieBD & StringTable.GetString(96194)
        If Not esPresupuesto Then
            SQL = SQL & StringTable.GetString(96211)
        End If
        SQL = SQL & StringTable.GetString(96469) & serieBD & StringTable.GetString(67266) & serieBD & StringTable.GetString(96484) & NumeroVentaImprimir
        ' The store filter is appended only inside the client filter, so a positive tienda with no
        ' positive idCliente adds no filter at all.
        If _connection.idCliente > 0 Then
            SQL = SQL & StringTable.GetString(90280) & serieBD & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > 0 Then
                SQL = SQL & StringTable.GetString(90280) & serieBD & StringTable.GetString(90291) & _connection.tienda
            End If
        End If

        Dim DRCliente As DataTableReader = _connection.ConsultaBD_DataTableReader(SQL)

        ' Each line row becomes one DatosListados, in the order the query returns rows. If no rows
        ' come back, listaDatos stays empty and every later For Each over it does nothing.
        While DRCliente.Read
            Dim dlAux As New DatosListados
            dlAux.Numerico1 = NumeroVentaImprimir
            ' A null in this column becomes 0. The other columns read in this loop are assigned
            ' without a null check.
            dlAux.Numerico15 = IIf(IsDBNull(DRCliente(StringTable.GetString(13605))), 0, DRCliente(StringTable.GetString(13605)))
            dlAux.Texto71 = obtenerNombreSeccion(DRCliente(StringTable.GetString(96588)), DRCliente(StringTable.GetString(11141)))
            dlAux.Texto18 = DRCliente(StringTable.GetString(96603))
            dlAux.Texto19 = DRCliente(StringTable.GetString(37399))

            ' repTasas latches. Once any line's text contains the marker it stays True, and the
            ' check is skipped for later rows. It is consumed only by the logo/name override after
            ' the loop.
            If Not repTasas Then
                If DRCliente(StringTable.GetString(37399)).ToString.Contains(StringTable.GetString(98992)) Then
                    repTasas = True
                End If
            End If

            dlAux.Numerico2 = DRCliente(StringTable.GetString(11044))
            dlAux.Numerico3 = DRCliente(StringTable.GetString(98999))
            dlAux.Numerico4 = DRCliente(StringTable.GetString(11774))
            dlAux.Numerico5 = DRCliente(StringTable.GetString(99028))
            dlAux.Numerico6 = DRCliente(StringTable.GetString(11074))

            ' When tax is not included, Numerico6 is replaced by the sum of two columns. The same
            ' second column is subtracted from the totals by the header step when tax is included.
            If Not impuestoIncluido Then
                dlAux.Numerico6 = DRCliente(StringTable.GetString(11074)) + DRCliente(StringTable.GetString(12632))
            End If
            dlAux.Texto30 = ""
            ' Texto30 is filled only outside esPresupuesto mode. The second block assigns rather
            ' than appends, so when both checked columns are non-null its text replaces the first
            ' block's.
            If Not esPresupuesto Then
                If Not IsDBNull(DRCliente(StringTable.GetString(99053))) Then
                    dlAux.Texto30 = StringTable.GetString(99076) & DRCliente(StringTable.GetString(99121))
                    If Not IsDBNull(DRCliente(StringTable.GetString(99144))) Then
                        dlAux.Texto30 = dlAux.Texto30 & StringTable.GetString(99171) & DRCliente(StringTable.GetString(99198))
                    End If
                End If
                If Not IsDBNull(DRCliente(StringTable.GetString(99225))) Then
                    dlAux.Texto30 = StringTable.GetString(99256) & DRCliente(StringTable.GetString(99225))
                    If Not IsDBNull(DRCliente(StringTable.GetString(99299))) Then
                        dlAux.Texto30 = dlAux.Texto30 & StringTable.GetString(99171) & DRCliente(StringTable.GetString(99334))
                    End If
                End If
            End If
            ' Running totals: totalBase sums one column, totalImpuesto another, and totalGeneral
            ' their sum. For example, rows (100, 21) and (50, 10.5) give 150, 31.5 and 181.5. No
            ' rounding happens here.
            totalBase = totalBase + DRCliente(StringTable.GetString(11074))
            totalGeneral = totalGeneral + (DRCliente(StringTable.GetString(11074)) + DRCliente(StringTable.GetString(11774)))
            totalImpuesto = totalImpuesto + DRCliente(StringTable.GetString(11774))

            listaDatos.Add(dlAux)
        End While

        ' The reader is closed before the variable is reused for the header query.
        DRCliente.Close()

        ' The default logo path is replaced only when logo_emp has more than one character and the
        ' file exists under the startup folder. A missing file silently keeps the default.
        Dim rutaLogo As String = Application.StartupPath & StringTable.GetString(104034)

        If Not IsDBNull(logo_emp) AndAlso Len(logo_emp) > 1 Then
            If File.Exists(Application.StartupPath & StringTable.GetString(34518) & logo_emp) Then
                rutaLogo = Application.StartupPath & StringTable.GetString(34518) & logo_emp
            End If
        End If

        ' For one specific client id the logo is overridden regardless of logo_emp. When repTasas
        ' was latched, the company name written into Texto1 is overridden too.
        If _connection.idCliente = NumericConstants.GetInt32(56576) Then
            If repTasas Then
                rutaLogo = Application.StartupPath & StringTable.GetString(109131)
                nomEmp = StringTable.GetString(109176)
            Else
                rutaLogo = Application.StartupPath & StringTable.GetString(109271)
            End If
        End If

        ' Both IIf branches are plain strings, so exactly one of the two mode-specific fragments
        ' ends up non-empty in the query.
        SQL = StringTable.GetString(45248) & serieAux & StringTable.GetString(45263) & serieAux &
              StringTable.GetString(45296) & serieAux & StringTable.GetString(99369) & serieAux &
              StringTable.GetString(99408) & serieAux & StringTable.GetString(99437) & serieAux &
              StringTable.GetString(99498) & serieAux & StringTable.GetString(99549) & serieAux &
              StringTable.GetString(96028) & serieAux & StringTable.GetString(99658) & serieAux &
              StringTable.GetString(112281) & serieAux & StringTable.GetString(112324) & serieAux &
              StringTable.GetString(112361) &
              IIf(esPresupuesto, serieAux & StringTable.GetString(99736), "") &
              IIf(Not esPresupuesto, StringTable.GetString(99771), "") &
              StringTable.GetString(99842) & serieAux & StringTable.GetString(99857) &
              StringTable.GetString(99906) & StringTable.GetString(99955) & StringTable.GetString(99998) &
              StringTable.GetString(100063) & StringTable.GetString(100116) & StringTable.GetString(100171) &
              StringTable.GetString(100218) & StringTable.GetString(100269) & StringTable.GetString(100334) &
              StringTable.GetString(109419) & StringTable.GetString(109482) & StringTable.GetString(109535) &
              StringTable.GetString(109584) & StringTable.GetString(109647) & StringTable.GetString(100399) &
              StringTable.GetString(100468) & StringTable.GetString(100537) & StringTable.GetString(100606) &
              StringTable.GetString(96469) & serieAux & StringTable.GetString(100665) & serieAux &
              StringTable.GetString(100712) & StringTable.GetString(67266) & serieAux &
              StringTable.GetString(97054) & NumeroVentaImprimir
        ' Unlike the line query, each filter value is appended twice, with a second fragment
        ' between the two copies.
        If _connection.idCliente > 0 Then
            SQL = SQL & StringTable.GetString(90280) & serieAux & StringTable.GetString(90202) & _connection.idCliente & StringTable.GetString(90227) & _connection.idCliente
            If _connection.tienda > 0 Then
                SQL = SQL & StringTable.GetString(90280) & serieAux & StringTable.GetString(90291) & _connection.tienda & StringTable.GetString(90310) & _connection.tienda
            End If
        End If

        DRCliente = _connection.ConsultaBD_DataTableReader(SQL)

        ' Only the first header row is used. If none is returned, the line rows keep their
        ' defaults for totals, dates, client, company and vehicle fields.
        If DRCliente.Read Then
            ' Two retention columns are checked in turn. When both are non-zero, the second
            ' overwrites the first, so only one label and amount are kept.
            If Not IsDBNull(DRCliente(StringTable.GetString(57355))) Then
                If DRCliente(StringTable.GetString(57355)) <> 0 Then
                    textoRetencion = StringTable.GetString(100765)
                    importeRetencion = DRCliente(StringTable.GetString(57355))
                End If
            End If
            If Not IsDBNull(DRCliente(StringTable.GetString(57394))) Then
                If DRCliente(StringTable.GetString(57394)) <> 0 Then
                    textoRetencion = StringTable.GetString(100774)
                    importeRetencion = DRCliente(StringTable.GetString(57394))
                End If
            End If

            ' With tax included, the header column is subtracted from both totals, and totalBase
            ' is rounded to numDecimales away from zero. For example, totalBase 150 minus 5 with
            ' numDecimales 2 gives 145.00. totalGeneral is left unrounded.
            If impuestoIncluido Then
                totalGeneral = totalGeneral - DRCliente(StringTable.GetString(12632))
                totalBase = Math.Round(totalBase - DRCliente(StringTable.GetString(12632)), numDecimales, MidpointRounding.AwayFromZero)
            End If

            ' A null id is passed as 0 to the name lookup.
            Dim NombreAseguradora As String = obtnerNombreAseguradora(IIf(IsDBNull(DRCliente(StringTable.GetString(100808))), 0, DRCliente(StringTable.GetString(100808))))

            ' Every line row receives identical header, client and company values. The report can
            ' then read them from any row, which is why later code uses row 0.
            For Each bl As DatosListados In listaDatos
                bl.Texto31 = IIf(impuestoIncluido, StringTable.GetString(25329), StringTable.GetString(27075))
                bl.Numerico30 = numDecimales
                bl.Numerico7 = totalGeneral
                bl.Numerico8 = totalImpuesto
                bl.Numerico9 = totalBase
                ' Numerico11 is the starting balance that the payment step later reduces payment
                ' by payment.
                bl.Numerico10 = DRCliente(StringTable.GetString(12632))
                bl.Numerico11 = DRCliente(StringTable.GetString(37441))
                bl.Texto21 = textoRetencion
                bl.Numerico20 = importeRetencion
                bl.Fecha1 = DRCliente(StringTable.GetString(46102))
                bl.Texto20 = nomIdFiscal
                bl.Texto41 = NombreAseguradora
                bl.Texto42 = IIf(IsDBNull(DRCliente(StringTable.GetString(100831))), "", DRCliente(StringTable.GetString(100831)))

                ' A positive value in this column selects real client data; zero or negative gives
                ' a fixed label in Texto8 with the other address fields cleared.
                If DRCliente(StringTable.GetString(100860)) > 0 Then
                    Dim cliente8 As String = ""
                    Dim cliente10 As String = ""
                    Dim cliente14 As String = ""
                    Dim cliente15 As String = ""
                    Dim cliente9 As String = ""
                    Dim cliente11 As String = ""
                    Dim cliente13 As String = ""
                    Dim cliente12 As String = ""
                    Dim cliente45 As String = ""
                    Dim datosLeidos As Boolean = False
                    ' When bdAzure is set, the client fields come from a separate query keyed by
                    ' the sale number. This query runs again for each line row because it sits
                    ' inside the row loop.
                    If bdAzure Then
                        Dim sqlCliente As String = StringTable.GetString(111721) & NumeroVentaImprimir & StringTable.GetString(112107)
                        Dim drDatos As DataTableReader = _connection.ConsultaBD_DataTableReader(sqlCliente)
                        If drDatos.Read Then
                            cliente8 = IIf(IsDBNull(drDatos(StringTable.GetString(10570))), "", drDatos(StringTable.GetString(10570)))
                            cliente10 = IIf(IsDBNull(drDatos(StringTable.GetString(112132))), "", drDatos(StringTable.GetString(112132)))
                            cliente14 = IIf(IsDBNull(drDatos(StringTable.GetString(112161))), "", drDatos(StringTable.GetString(112161)))
                            cliente15 = IIf(IsDBNull(drDatos(StringTable.GetString(112190))), "", drDatos(StringTable.GetString(112190)))
                            cliente9 = IIf(IsDBNull(drDatos(StringTable.GetString(25108))), "", drDatos(StringTable.GetString(25108)))
                            cliente11 = IIf(IsDBNull(drDatos(StringTable.GetString(25122))), "", drDatos(StringTable.GetString(25122)))
                            cliente13 = IIf(IsDBNull(drDatos(StringTable.GetString(112219))), "", drDatos(StringTable.GetString(112219)))
                            cliente12 = IIf(IsDBNull(drDatos(StringTable.GetString(100910))), "", drDatos(StringTable.GetString(100910)))
                            cliente45 = IIf(IsDBNull(drDatos(StringTable.GetString(101002))), "", drDatos(StringTable.GetString(101002)))
                            datosLeidos = True
                        End If
                        drDatos.Close()
                    End If
                    ' The header columns are the fallback both when bdAzure is off and when the
                    ' separate query returns no row.
                    If datosLeidos Then
                        bl.Texto8 = cliente8
                        bl.Texto9 = cliente9
                        bl.Texto10 = cliente10
                        bl.Texto11 = cliente11
                        bl.Texto12 = cliente12
                        bl.Texto13 = cliente13
                        bl.Texto14 = cliente14
                        bl.Texto15 = cliente15
                        bl.Texto45 = cliente45
                    Else
                        bl.Texto8 = IIf(IsDBNull(DRCliente(StringTable.GetString(10570))), "", DRCliente(StringTable.GetString(10570)))
                        bl.Texto9 = IIf(IsDBNull(DRCliente(StringTable.GetString(25108))), "", DRCliente(StringTable.GetString(25108)))
                        bl.Texto11 = IIf(IsDBNull(DRCliente(StringTable.GetString(25122))), "", DRCliente(StringTable.GetString(25122)))
                        ' Address fields come from the alternative column set only in
                        ' esPresupuesto mode with usardirenvio set. Name, Texto9 and Texto11
                        ' always come from the main columns.
                        If esPresupuesto And usardirenvio Then
                            bl.Texto10 = IIf(IsDBNull(DRCliente(StringTable.GetString(109710))), "", DRCliente(StringTable.GetString(109710)))
                            bl.Texto12 = IIf(IsDBNull(DRCliente(StringTable.GetString(109737))), "", DRCliente(StringTable.GetString(109737)))
                            bl.Texto13 = IIf(IsDBNull(DRCliente(StringTable.GetString(109754))), "", DRCliente(StringTable.GetString(109754)))
                            bl.Texto14 = IIf(IsDBNull(DRCliente(StringTable.GetString(109767))), "", DRCliente(StringTable.GetString(109767)))
                            bl.Texto15 = IIf(IsDBNull(DRCliente(StringTable.GetString(109794))), "", DRCliente(StringTable.GetString(109794)))
                        Else
                            bl.Texto10 = IIf(IsDBNull(DRCliente(StringTable.GetString(100881))), "", DRCliente(StringTable.GetString(100881)))
                            bl.Texto12 = IIf(IsDBNull(DRCliente(StringTable.GetString(100910))), "", DRCliente(StringTable.GetString(100910)))
                            bl.Texto13 = IIf(IsDBNull(DRCliente(StringTable.GetString(100929))), "", DRCliente(StringTable.GetString(100929)))
                            bl.Texto14 = IIf(IsDBNull(DRCliente(StringTable.GetString(100944))), "", DRCliente(StringTable.GetString(100944)))
                            bl.Texto15 = IIf(IsDBNull(DRCliente(StringTable.GetString(100973))), "", DRCliente(StringTable.GetString(100973)))
                        End If
                        bl.Texto45 = IIf(IsDBNull(DRCliente(StringTable.GetString(101002))), "", DRCliente(StringTable.GetString(101002)))
                    End If
                Else
                    ' Texto45 is not touched in this branch, so it keeps whatever value the row
                    ' already had.
                    bl.Texto8 = StringTable.GetString(51195)
                    bl.Texto9 = ""
                    bl.Texto10 = ""
                    bl.Texto11 = ""
                    bl.Texto12 = ""
                    bl.Texto13 = ""
                    bl.Texto14 = ""
                    bl.Texto15 = ""
                End If

                ' Texto16 holds a mode label here. The payment step may later overwrite it with
                ' payment-method text.
                bl.Texto16 = IIf(esPresupuesto, StringTable.GetString(13527), StringTable.GetString(109821))
                bl.Texto1 = IIf(nomEmp.Length = 0, "", nomEmp)
                bl.Texto2 = IIf(DirEmpresa.Length = 0, "", DirEmpresa)
                bl.Texto7 = IIf(PobEmpresa.Length = 0, "", PobEmpresa)
                bl.Texto3 = IIf(ProvEmpresa.Length = 0, "", ProvEmpresa)
                bl.Texto6 = IIf(CifEmpresa.Length = 0, "", CifEmpresa)
                bl.Texto4 = IIf(cpEmpresa.Length = 0, "", cpEmpresa)
                bl.Texto5 = IIf(telefono_emp.Length = 0, "", telefono_emp)
                bl.Texto25 = IIf(pais_emp.Length = 0, "", pais_emp)
                bl.Texto26 = IIf(email_emp.Length = 0, "", email_emp)
                bl.Texto27 = IIf(web_emp.Length = 0, "", web_emp)
                ' The prefix is always present, even when regTaller is empty.
                bl.Texto70 = StringTable.GetString(106597) & IIf(regTaller.Length = 0, "", regTaller)
                bl.Texto34 = NomImpuesto
                bl.Texto35 = rutaLogo
                bl.Texto36 = logo

                ' The year is taken from the header date column, followed by a separator, and only
                ' when anyoNumFactura is set.
                bl.Texto17 = IIf(anyoNumFactura, Year(DRCliente(StringTable.GetString(46102))) & StringTable.GetString(22191), "")

                ' Outside esPresupuesto mode, NumFacturaEspecial is appended. If the result is
                ' non-empty, a separator and padding characters follow. Str adds a leading space
                ' for non-negative numbers, so for sale 123 Str gives " 123" (length 4), and the
                ' padding count is the constant minus 4. The loop runs zero times when that count
                ' is not positive.
                If Not esPresupuesto Then
                    bl.Texto17 = bl.Texto17 & NumFacturaEspecial
                    If bl.Texto17.Length > 0 Then
                        bl.Texto17 = bl.Texto17 & StringTable.GetString(22191)
                        For s As Integer = 1 To NumericConstants.GetInt32(56896) - Str(NumeroVentaImprimir).Length
                            bl.Texto17 = bl.Texto17 & StringTable.GetString(690)
                        Next
                    End If
                End If

                ' The vehicle block requires one column to be non-null and a different column to
                ' be positive. The vehicle fields are read only after CargarDatosVehiculo returns
                ' True. Otherwise the vehicle fields and datosClienteVehiculo keep earlier values.
                If Not IsDBNull(DRCliente(StringTable.GetString(101013))) Then
                    If DRCliente(StringTable.GetString(101030)) > 0 Then
                        If CargarDatosVehiculo(DRCliente(StringTable.GetString(101030))) Then
                            datosClienteVehiculo = obtnerDatosClienteXVehiculo(DRCliente(StringTable.GetString(101030)))
                            ' An empty plate, make or model falls back to a fixed label. Empty
                            ' color and chassis stay empty.
                            bl.Texto48 = IIf(matricula.Length = 0, StringTable.GetString(101086), matricula)
                            bl.Texto43 = IIf(Marca.Length = 0, StringTable.GetString(101144), Marca)
                            bl.Texto44 = IIf(Modelo.Length = 0, StringTable.GetString(101173), Modelo)
                            bl.Texto47 = IIf(ColorVehiculo.Length = 0, "", ColorVehiculo)
                            bl.Texto46 = IIf(NroChasis.Length = 0, "", NroChasis)
                            bl.Texto69 = IIf(IsDBNull(DRCliente(StringTable.GetString(101123))), "", DRCliente(StringTable.GetString(101123)))
                        End If
                    End If
                End If

                bl.Texto22 = NumCuenta_Emp
                bl.Texto28 = piePagina
                bl.Numerico29 = MostrarDesglose
                bl.Numerico28 = NumericConstants.GetDouble(56940)

                ' texto is set only when the column equals the constant and is never reset. Its
                ' length later picks between the two-entry observation and the default one.
                If Not IsDBNull(DRCliente(StringTable.GetString(101395))) Then
                    If DRCliente(StringTable.GetString(101395)) = NumericConstants.GetInt32(56952) Then
                        texto = StringTable.GetString(101420)
                    End If
                End If

                ' texto2 is built only outside esPresupuesto mode. Null parts are skipped with
                ' their separator, and the last part falls back to the header date when its own
                ' column is null.
                If Not esPresupuesto Then
                    texto2 = StringTable.GetString(101435) & IIf(IsDBNull(DRCliente(StringTable.GetString(101444))), "", DRCliente(StringTable.GetString(101444)))
                    texto2 = texto2 & IIf(IsDBNull(DRCliente(StringTable.GetString(101477))), "", StringTable.GetString(101510) & DRCliente(StringTable.GetString(101477)))
                    texto2 = texto2 & IIf(IsDBNull(DRCliente(StringTable.GetString(101515))), "", StringTable.GetString(101510) & DRCliente(StringTable.GetString(101515)))
                    texto2 = texto2 & StringTable.GetString(101548)
                    texto2 = texto2 & IIf(IsDBNull(DRCliente(StringTable.GetString(101599))), DRCliente(StringTable.GetString(46102)), DRCliente(StringTable.GetString(101599)))
                End If

                ' In esPresupuesto mode an extra value is appended to the account text already
                ' copied into Texto22.
                If esPresupuesto AndAlso Not IsDBNull(DRCliente(StringTable.GetString(109836))) Then
                    bl.Texto22 = bl.Texto22 & StringTable.GetString(109865) & DRCliente(StringTable.GetString(109836))
                End If

                If textoProteccionDatos.Length > 0 Then
                    bl.Memo1 = textoProteccionDatos
                End If
            Next
        End If

        ' Closed here so the variable can hold the breakdown reader.
        DRCliente.Close()

        Dim listaDesglose As New List(Of DatosListados)

        SQL = StringTable.GetString(45248) & serieBD & StringTable.GetString(112388) & serieBD &
              StringTable.GetString(112441) & serieBD & StringTable.GetString(112510) & serieBD &
              StringTable.GetString(112577) & serieBD & StringTable.GetString(112592) & NumeroVentaImprimir
        If _connection.idCliente > 0 Then
            SQL = SQL & StringTable.GetString(90280) & serieBD & StringTable.GetString(90202) & _connection.idCliente
            If _connection.tienda > 0 Then
                SQL = SQL & StringTable.GetString(90280) & serieBD & StringTable.GetString(90291) & _connection.tienda
            End If
        End If
        SQL = SQL & StringTable.GetString(112623) & serieBD & StringTable.GetString(112644)

        DRCliente = _connection.ConsultaBD_DataTableReader(SQL)

        While DRCliente.Read
            ' Null amounts and percentages are treated as 0, and each is converted with CDbl.
            Dim importe As Double = IIf(IsDBNull(DRCliente(StringTable.GetString(112671))), 0, CDbl(DRCliente(StringTable.GetString(112671))))
            Dim cuota As Double = IIf(IsDBNull(DRCliente(StringTable.GetString(112690))), 0, CDbl(DRCliente(StringTable.GetString(112690))))
            Dim porcentaje As Double = IIf(IsDBNull(DRCliente(StringTable.GetString(99028))), 0, CDbl(DRCliente(StringTable.GetString(99028))))
            Dim baseImp As Double
            Dim cuotaImp As Double
            Dim totalImp As Double

            ' Without included tax, importe and cuota are rounded separately and the total comes
            ' from the rounded parts. For example, 100.005 and 21.001 at 2 decimals give 100.01,
            ' 21.00 and 121.01.
            If Not impuestoIncluido Then
                baseImp = Math.Round(importe, numDecimales, MidpointRounding.AwayFromZero)
                cuotaImp = Math.Round(cuota, numDecimales, MidpointRounding.AwayFromZero)
                totalImp = Math.Round(baseImp + cuotaImp, numDecimales, MidpointRounding.AwayFromZero)
            Else
                ' With included tax, importe is the gross amount: base = total / (1 + p/100), and
                ' cuota is the remainder. For example, 100 at 21% gives 82.6446…, so base 82.64
                ' and cuota 17.36, which always add back to the rounded total.
                totalImp = Math.Round(importe, numDecimales, MidpointRounding.AwayFromZero)
                If porcentaje <> 0 Then
                    Dim ic As Double
                    ic = totalImp / (1 + porcentaje / 100)
                    baseImp = Math.Round(ic, numDecimales, MidpointRounding.AwayFromZero)
                    cuotaImp = Math.Round(totalImp - baseImp, numDecimales, MidpointRounding.AwayFromZero)
                Else
                    baseImp = totalImp
                    cuotaImp = 0
                End If
            End If

            ' Rows whose base rounds to zero are dropped from the breakdown, even if they carry
            ' tax.
            If baseImp <> 0 Then
                Dim dlNeto As New DatosListados
                dlNeto.Numerico1 = baseImp
                dlNeto.Numerico2 = porcentaje
                dlNeto.Numerico3 = cuotaImp
                dlNeto.Numerico4 = totalImp
                dlNeto.Texto34 = NomImpuesto
                dlNeto.Numerico30 = numDecimales
                listaDesglose.Add(dlNeto)
            End If
        End While

        DRCliente.Close()

        ' Runs before any observation entries are appended here.
        GuardarObsVentaInforme()

        ' A positive tipoFac replaces all payment and default observations with a single entry
        ' holding the vehicle client text.
        If tipoFac > 0 Then
            Dim dlObs As New DatosListados
            dlObs.Texto1 = datosClienteVehiculo
            listaObservaciones.Add(dlObs)
        Else
            Dim pagosMostrados As Boolean = False
            ' Payments are considered only outside esPresupuesto mode and when MostrarObsPago is
            ' non-zero.
            If Not esPresupuesto And MostrarObsPago <> 0 Then
                ' Every line row carries the same header value, so row 0 is used; with none, 0.
                Dim pendiente As Double = If(listaDatos.Count > 0, listaDatos(0).Numerico11, 0)
                Dim mostrarPagos As Boolean = False
                ' If this row's column equals the constant, payments get listed. Any other value
                ' sets pagosMostrados, which suppresses the default observation. With no row, both
                ' flags stay False and the default observation is added.
                SQL = StringTable.GetString(102305) & NumeroVentaImprimir
                If _connection.idCliente > 0 Then
                    SQL = SQL & StringTable.GetString(102533) & _connection.idCliente
                    If _connection.tienda > 0 Then
                        SQL = SQL & StringTable.GetString(102616) & _connection.tienda
                    End If
                End If
                DRCliente = _connection.ConsultaBD_DataTableReader(SQL)
                If DRCliente.Read Then
                    If DRCliente(StringTable.GetString(102693)) = NumericConstants.GetInt32(57236) Then
                        mostrarPagos = True
                    Else
                        pagosMostrados = True
                    End If
                End If

                If mostrarPagos Then
                    ' The Boolean is concatenated into the SQL, so it appears as the text True or
                    ' False.
                    Dim esSerieFactura As Boolean = False
                    If serieAux = StringTable.GetString(44718) Then
                        esSerieFactura = NumericConstants.GetInt32(57264) <> 0
                    Else
                        esSerieFactura = NumericConstants.GetInt32(57268) <> 0
                    End If
                    SQL = StringTable.GetString(102710) & NumeroVentaImprimir & StringTable.GetString(103322) & esSerieFactura & StringTable.GetString(3497)
                    If _connection.idCliente > 0 Then
                        SQL = SQL & StringTable.GetString(102533) & _connection.idCliente & StringTable.GetString(103488) & _connection.idCliente
                        If _connection.tienda > 0 Then
                            SQL = SQL & StringTable.GetString(102616) & _connection.tienda & StringTable.GetString(103543) & _connection.tienda
                        End If
                    End If
                    SQL = SQL & StringTable.GetString(103592)
                    DRCliente = _connection.ConsultaBD_DataTableReader(SQL)
                    ' The rows are taken from this DataTable, not from the reader opened just
                    ' above.
                    Dim tablaPagos As DataTable = _connection.ConsultaBD_DataTable(SQL)
                    If tablaPagos.Rows.Count > 0 Then
                        pagosMostrados = True
                        ' The pending balance is reduced by each payment in query order and
                        ' rounded each time. Each entry shows the balance after that payment: from
                        ' 200, payments of 50 and 30.25 show 150 and then 119.75.
                        For Each filaPago As DataRow In tablaPagos.Rows
                            pendiente = Math.Round(pendiente - filaPago(StringTable.GetString(103637)), numDecimales, MidpointRounding.AwayFromZero)
                            Dim dlPago As New DatosListados
                            dlPago.Texto1 = filaPago(StringTable.GetString(46102)) & StringTable.GetString(103648) & filaPago(StringTable.GetString(103637)) &
                                            StringTable.GetString(103673) & filaPago(StringTable.GetString(103678)) & StringTable.GetString(103695) & pendiente
                            listaObservaciones.Add(dlPago)
                        Next
                    End If

                    ' When MuestraPagos is set, every row's Texto16 is overwritten. If the
                    ' connection string contains the marker it uses the text built by
                    ' ObtenerTextoFormasPago, and otherwise a fixed label.
                    If MuestraPagos Then
                        If UCase(_connection.conexion.ConnectionString).Contains(StringTable.GetString(986)) Then
                            Dim textoFormasPago As String = ObtenerTextoFormasPago()
                            For Each dlForma As DatosListados In listaDatos
                                dlForma.Texto16 = textoFormasPago
                            Next
                        Else
                            For Each dlForma As DatosListados In listaDatos
                                dlForma.Texto16 = StringTable.GetString(103724)
                            Next
                        End If
                    End If
                End If
            End If

            ' When nothing about payments was shown, a non-empty texto yields two entries (texto,
            ' then texto2). Otherwise a single mode label is added.
            If Not pagosMostrados And MostrarObsPago <> 0 Then
                If texto.Length > 0 Then
                    Dim dlObs As New DatosListados
                    dlObs.Texto1 = StringTable.GetString(111037) & texto
                    listaObservaciones.Add(dlObs)
                    dlObs = New DatosListados
                    dlObs.Texto1 = StringTable.GetString(111074) & texto2
                    listaObservaciones.Add(dlObs)
                Else
                    Dim dlObsDefecto As New DatosListados
                    dlObsDefecto.Texto1 = IIf(esPresupuesto, StringTable.GetString(13527), StringTable.GetString(109821)) & StringTable.GetString(111101)
                    listaObservaciones.Add(dlObsDefecto)
                End If
            End If
        End If

        ' Only outside esPresupuesto mode and with TicketbaiActivado does this read an identifier
        ' and QR text for the sale. Each is empty when null or when no row is returned.
        If Not esPresupuesto Then
            If TicketbaiActivado Then
                Dim identificador As String = ""
                Dim textoQR As String = ""
                If TicketbaiActivado Then
                    Dim drTicketbai As DataTableReader = _connection.ConsultaBD_DataTableReader(StringTable.GetString(112713) & NumeroVentaImprimir)
                    If drTicketbai.Read Then
                        identificador = IIf(IsDBNull(drTicketbai(StringTable.GetString(48527))), "", drTicketbai(StringTable.GetString(48527)))
                        textoQR = IIf(IsDBNull(drTicketbai(StringTable.GetString(48540))), "", drTicketbai(StringTable.GetString(48540)))
                    End If
                    drTicketbai.Close()

                    ' The identifier is copied to every row only when non-empty.
                    If identificador.Length > 0 Then
                        For Each dlId As DatosListados In listaDatos
                            dlId.Texto32 = identificador
                        Next
                    End If

                    Dim cadenaQR As String = textoQR
                    If cadenaQR.Length > 0 Then
                        Dim colorQR As Color
                        ' Background and foreground colors are built from constants and stored as
                        ' ARGB integers, then applied to the encoder.
                        colorQR = Color.FromArgb(NumericConstants.GetInt32(57428), NumericConstants.GetInt32(57432), NumericConstants.GetInt32(57436), NumericConstants.GetInt32(57440))
                        Dim argbFondo As Integer = colorQR.ToArgb
                        colorQR = Color.FromArgb(NumericConstants.GetInt32(57444), NumericConstants.GetInt32(57448), NumericConstants.GetInt32(57452), NumericConstants.GetInt32(57456))
                        Dim argbFrente As Integer = colorQR.ToArgb

                        Dim qrEncoder As New QRCodeEncoder
                        qrEncoder.QRCodeEncodeMode = NumericConstants.GetInt32(57460)
                        qrEncoder.QRCodeScale = Integer.Parse(NumericConstants.GetInt32(57464))
                        qrEncoder.QRCodeVersion = NumericConstants.GetInt32(57468)
                        qrEncoder.QRCodeBackgroundColor = Color.FromArgb(argbFondo)
                        qrEncoder.QRCodeForegroundColor = Color.FromArgb(argbFrente)
                        Try
                            ' The image is written as PNG to a fixed path under the startup
                            ' folder, so each run overwrites the previous file.
                            Using imagenQR As Image = qrEncoder.Encode(cadenaQR, System.Text.Encoding.UTF8)
                                imagenQR.Save(Application.StartupPath & StringTable.GetString(111138), ImageFormat.Png)
                            End Using
                            ' Any exception from encoding or saving is swallowed. In that case
                            ' Texto33 stays unset and no QR path reaches the report.
                            For Each dlQR As DatosListados In listaDatos
                                dlQR.Texto33 = Application.StartupPath & StringTable.GetString(111138)
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        End If

        ' Every row gets the same translated labels, and traducirTexto is called again for each
        ' row. The one label that depends on the mode is chosen by esPresupuesto.
        For Each dlTexto As DatosListados In listaDatos
            dlTexto.Texto58 = traducirTexto(_connection, StringTable.GetString(111171))
            dlTexto.Texto51 = traducirTexto(_connection, StringTable.GetString(111184))
            dlTexto.Texto59 = traducirTexto(_connection, StringTable.GetString(11971))
            dlTexto.Texto60 = traducirTexto(_connection, StringTable.GetString(111207))
            dlTexto.Texto52 = traducirTexto(_connection, StringTable.GetString(111222))
            dlTexto.Texto54 = traducirTexto(_connection, StringTable.GetString(47558))
            dlTexto.Texto53 = traducirTexto(_connection, StringTable.GetString(12035))
            dlTexto.Texto55 = traducirTexto(_connection, StringTable.GetString(111233))
            dlTexto.Texto56 = traducirTexto(_connection, StringTable.GetString(103964))
            dlTexto.Texto57 = traducirTexto(_connection, StringTable.GetString(111256))
            dlTexto.Texto37 = traducirTexto(_connection, StringTable.GetString(31868))
            dlTexto.Texto38 = traducirTexto(_connection, StringTable.GetString(31663))
            dlTexto.Texto39 = traducirTexto(_connection, StringTable.GetString(103945))
            dlTexto.Texto40 = traducirTexto(_connection, StringTable.GetString(111283))
            dlTexto.Texto63 = traducirTexto(_connection, StringTable.GetString(111290))
            dlTexto.Texto61 = traducirTexto(_connection, StringTable.GetString(31544))
            dlTexto.Texto62 = traducirTexto(_connection, StringTable.GetString(108126))
            If esPresupuesto Then
                dlTexto.Texto50 = traducirTexto(_connection, StringTable.GetString(111301))
            Else
                dlTexto.Texto50 = traducirTexto(_connection, StringTable.GetString(112800))
            End If
            dlTexto.Texto64 = traducirTexto(_connection, StringTable.GetString(112819))
            dlTexto.Texto66 = traducirTexto(_connection, StringTable.GetString(16686))
            dlTexto.Texto67 = traducirTexto(_connection, StringTable.GetString(16697))
            dlTexto.Texto68 = traducirTexto(_connection, StringTable.GetString(112830))
            dlTexto.Texto65 = traducirTexto(_connection, StringTable.GetString(112841))
        Next

        ' The report reads the line rows from listaResultado and the tax breakdown from
        ' listaSubInforme.
        listaResultado = listaDatos
        listaSubInforme = listaDesglose

        ' TieneIRPF is only ever set to True here. A True left over from an earlier call is not
        ' cleared when this sale has no retention.
        If importeRetencion <> 0 Then
            TieneIRPF = True
        End If

    End Sub

#End Region

End Class
