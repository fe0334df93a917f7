' Builds the data for printing a workshop quote or invoice. It first reads the header rows of
' document numeroVentaImprimir into DatosListados objects. A second header query then adds totals,
' payment and bank details, numbering and vehicle data to each object, and the line items go into
' a separate list. Notes such as the invoice type or payment history are appended to
' listaObservaciones, and invoices can get a QR image when Ticketbai is enabled. Translated labels
' are filled in last, and the header and line lists are published to listaResultado and
' listaSubInforme. The flag esPresupuesto picks the quote or invoice tables and fields throughout,
' and cargoCli, set early, changes how totals and line columns are computed.
Imports ThoughtWorks.QRCode.Codec

Partial Public Class GenerarListado


    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads shared fields of the partial class such as
    ''' esPresupuesto, numeroVentaImprimir, SubDocumento and oConsulta. It writes its results to
    ''' listaResultado, listaSubInforme, listaObservaciones and TieneIRPF, so callers must set the
    ''' inputs before calling.
    ''' </summary>
    Public Sub CrearListadoPresupuestoTalleres()

        Dim Dr_Td_TD01 As String = TD_01
        ' Starts False and becomes True once any header row's DIRNOM contains Proveedor_Seccional;
        ' it is never reset inside the loop, so a single matching row is enough.
        Dim factSimplicada As Boolean = False

        Dim listadoPresup As List(Of DatosListados) = New List(Of DatosListados)

        Dim tempFormaPago As String = ""
        ' Holds the amount from the last nonzero Matricula or matricul column; at the end a
        ' nonzero value sets TieneIRPF.
        Dim ImporteTotalFormaPago As Double = 0.0
        ' These three totals are summed over all header rows in the first loop. When cargoCli is
        ' True they are adjusted once by ImpTotCARFA, and then the same values are copied to every
        ' header object.
        Dim ImporteTotalDescuento As Double = 0.0
        Dim ImporteTotalCIVA As Double = 0.0
        Dim ImporteTotalCargoFacturaCIVA As Double = 0.0
        Dim fechaOpe As DateTime = Date.Now
        Dim tempMatricula As String = ""
        Dim tempKm As String = ""
        ' Only evaluated for quotes; it decides whether the bank branch, address and SWIFT fields
        ' come from the NETFac columns.
        Dim usarDatosRectificado As Boolean = False
        ' The table suffixes default to the quote pair (TD01/TS01) and switch to TD13/TS22 for
        ' invoices. The header, line and subquery table names below are built from these, so this
        ' choice decides which tables those queries read.
        Dim Op_Td_TD13 As String = oPv.Tr_Td_TD01
        Dim Op_TS_TS13 As String = oPv.Tr_Ts_TS01
        If esPresupuesto = False Then
            Op_Td_TD13 = oPv.Tr_Td_TD13
            Op_TS_TS13 = oPv.Tr_Ts_TS22
        End If

        If esPresupuesto = True Then
            usarDatosRectificado = UsarDatosEnvio()
        End If

        ' The layout name defaults to TD_Presupuesto and switches to TD_Presupuesto_Trabajo when
        ' SubDocumento matches it after UCase, so the comparison ignores case; it ends up in
        ' Texto36 of each header object.
        Dim listadoPresupuestoTaller As String = TD_Presupuesto
        If UCase(SubDocumento) = TD_Presupuesto_Trabajo Then
            listadoPresupuestoTaller = TD_Presupuesto_Trabajo
        End If

        Dim espera1 As Integer
        For espera1 = 0 To espera1 < 3000
        Next
        ' cargoCli must be known before the header loop: it decides whether Numerico6 includes
        ' ImpTotCARFA, whether the totals are reduced later, and which line-item query runs.
        cargoCli = obtenerCargoSecciones(Op_Td_TD13, numeroVentaImprimir)

        ' Printed later in Texto70 after the TitulosListados.Texto164 label.
        Dim regTaller As String = ObtenerRegTaller(oConsulta)

        Dim tipoFactura As Integer = 0
        Dim tipoFacturaString As String = ""

        If esPresupuesto = False Then
            ' tipoFactura stays 0 for quotes, so the observation that uses tipoFacturaString can
            ' only appear for invoices whose type is positive.
            tipoFactura = ObtenertipoFacturaTaller(oConsulta, Op_Td_TD13, numeroVentaImprimir)
        End If

        Dim sqlCab As String = "SELECT  idCliente, idEntidadContable, idEntidadJuridica, Directorio" +
                        ", Logotipo,  DIRNOM, DIRDIR1, DIRDIR2, DIRDIR3" +
                        ", DIRZON, DIRPRO, DIRPA1" +
                        ", NumOpe, ImpParBr, PORIVA, IMPIVA, ImpTotalCIVA, ImpTotCARFA"
        ' NumFac and the extension columns are selected only for invoices, so quotes must not read them.
        If esPresupuesto = False Then
            sqlCab += ", NumFac, peextfac, ceextfac, peextpro, ceextpro"
        End If
        ' The table is "FA13" + suffix + "DIR", aliased with the suffix itself, and filtered by
        ' idEmpresa equal to the document number concatenated into the SQL text; for suffix X and
        ' document 12 this gives "FROM FA13XDIR X WHERE idEmpresa = 12".
        sqlCab += " FROM FA13" + Op_TS_TS13 + "DIR " + Op_TS_TS13 + " WHERE  idEmpresa = " + CStr(numeroVentaImprimir)
        Dim rstDatosCab As DataTableReader = oConsulta.ConsultaBD_DataTableReader(sqlCab)
        ' Each header row becomes one DatosListados. The list may hold several objects, and the
        ' loops below update all of them.
        While rstDatosCab.Read
            Dim objDatos As New DatosListados
            objDatos.Numerico1 = numeroVentaImprimir
            objDatos.Texto71 = obtenerNombreSeccion(rstDatosCab.Item("idEntidadJuridica"), rstDatosCab.Item("Directorio"))

            objDatos.Texto18 = rstDatosCab.Item("DIRDIR3")

            objDatos.Texto19 = rstDatosCab.Item("DIRNOM")

            If factSimplicada = False Then
                If rstDatosCab.Item("DIRNOM").ToString.Contains(Proveedor_Seccional) Then
                    factSimplicada = True
                End If
            End If

            objDatos.Numerico2 = rstDatosCab.Item("NumOpe")
            objDatos.Numerico3 = rstDatosCab.Item("ImpParBr")
            objDatos.Numerico4 = rstDatosCab.Item("PORIVA")
            objDatos.Numerico5 = rstDatosCab.Item("IMPIVA")
            objDatos.Numerico6 = rstDatosCab.Item("ImpTotalCIVA")
            If cargoCli = False Then
                ' For example, ImpTotalCIVA 100 and ImpTotCARFA 5 give Numerico6 = 105 when
                ' cargoCli is False; when cargoCli is True it stays 100.
                objDatos.Numerico6 = rstDatosCab.Item("ImpTotalCIVA") + rstDatosCab.Item("ImpTotCARFA")
            End If

            objDatos.Texto30 = ""
            If esPresupuesto = False Then

                ' Texto30 starts with the Texto46 label and peextfac; ceextfac is added only when
                ' peextfac is present, since it is checked inside that branch.
                If IsDBNull(rstDatosCab.Item("peextfac")) = False Then
                    objDatos.Texto30 = TitulosListados.Texto46 & rstDatosCab.Item("peextfac")

                    If IsDBNull(rstDatosCab.Item("ceextfac")) = False Then
                        objDatos.Texto30 = objDatos.Texto30 & " " & rstDatosCab.Item("ceextfac")
                    End If
                End If

                ' When peextpro is present, its text is added after the peextfac text built above.
                If IsDBNull(rstDatosCab.Item("peextpro")) = False Then
                    objDatos.Texto30 = objDatos.Texto30 & " " & TitulosListados.Texto50 & rstDatosCab.Item("peextpro")
                    If IsDBNull(rstDatosCab.Item("ceextpro")) = False Then
                        objDatos.Texto30 = objDatos.Texto30 & " " & rstDatosCab.Item("ceextpro")
                    End If
                End If
            End If


            ' For two rows with ImpTotalCIVA/PORIVA of 100/21 and 50/10, the totals become 150
            ' (ImporteTotalDescuento), 181 (ImporteTotalCIVA) and 31
            ' (ImporteTotalCargoFacturaCIVA).
            ImporteTotalDescuento += rstDatosCab.Item("ImpTotalCIVA")

            ImporteTotalCIVA += rstDatosCab.Item("ImpTotalCIVA") + rstDatosCab.Item("PORIVA")
            ImporteTotalCargoFacturaCIVA += rstDatosCab.Item("PORIVA")

            listadoPresup.Add(objDatos)
        End While

        ' The reader is closed before the same variable is reused for the second header query.
        rstDatosCab.Close()

        Dim espera2 As Integer
        For espera2 = 0 To espera2 < 3000
        Next

        ' Default logo path; it is replaced by img\ plus logoTipoFirma only when that file exists
        ' under the startup folder.
        Dim rutaLogotipoEntidadContable As String = Application.StartupPath & "\\img\logo.jpg"
        If IsDBNull(logoTipoFirma) = False OrElse logoTipoFirma.Length > 0 Then
            If System.IO.File.Exists(Application.StartupPath + "\\img\" + logoTipoFirma) = True Then
                rutaLogotipoEntidadContable = Application.StartupPath + "\\img\" + logoTipoFirma
            End If
        End If

        ' Reads all document columns plus three correlated subqueries matched on Empresa, Taller,
        ' Serie, Caja and idEmpresa = NumFac: Directorio as IDSECC, DIRDIR4 as FPago and extfacDOF
        ' as DOFAux. Only the first row returned is used.
        sqlCab = "SELECT *" +
                    ", (SELECT tabDire.Directorio FROM FA13" + Op_Td_TD13 + "DIR tabDire WHERE Empresa = " + Op_Td_TD13 + ".Empresa AND Taller = " + Op_Td_TD13 + ".Taller AND tabDire.Serie = " + Op_Td_TD13 + ".Serie AND tabDire.Caja = " + Op_Td_TD13 + ".Caja AND tabDire.idEmpresa = " + Op_Td_TD13 + ".NumFac) As IDSECC" +
                    ", (SELECT tabdirf.DIRDIR4 FROM FA13" + Op_Td_TD13 + "DIRF tabdirf WHERE Empresa = " + Op_Td_TD13 + ".Empresa AND Taller = " + Op_Td_TD13 + ".Taller AND tabdirf.Serie = " + Op_Td_TD13 + ".Serie AND tabdirf.Caja = " + Op_Td_TD13 + ".Caja AND tabdirf.idEmpresa = " + Op_Td_TD13 + ".NumFac) As FPago" &
                    IIf(esPresupuesto, Op_Td_TD13 + "", "") &
                    IIf(Not esPresupuesto, "", "") &
                    ", (SELECT tabAuxEx.extfacDOF FROM FA13" & Op_Td_TD13 & "AuxExt tabAuxEx WHERE Empresa = " & Op_Td_TD13 & ".Empresa AND Taller = " & Op_Td_TD13 & ".Taller AND tabAuxEx.Serie = " & Op_Td_TD13 & ".Serie AND tabAuxEx.Caja = " & Op_Td_TD13 & ".Caja AND tabAuxEx.idEmpresa = " & Op_Td_TD13 & ".NumFac) As DOFAux " &
                    " FROM FA13" & Op_Td_TD13 & " " & Op_Td_TD13 & " WHERE idEmpresa = " & numeroVentaImprimir

        rstDatosCab = oConsulta.ConsultaBD_DataTableReader(sqlCab)
        If rstDatosCab.Read = True Then

            If IsDBNull(rstDatosCab.Item("Matricula")) = False Then
                If rstDatosCab.Item("Matricula") <> 0 Then
                    tempFormaPago = TitulosListados.Texto47
                    ImporteTotalFormaPago = rstDatosCab.Item("Matricula")
                End If
            End If

            ' matricul is checked after Matricula, so when both are nonzero the Texto48 label and
            ' the matricul amount win; for Matricula 10 and matricul 0 the result is the Texto47
            ' label and 10.
            If IsDBNull(rstDatosCab.Item("matricul")) = False Then

                If rstDatosCab.Item("matricul") <> 0 Then
                    tempFormaPago = TitulosListados.Texto48
                    ImporteTotalFormaPago = rstDatosCab.Item("matricul")
                End If
            End If

            If cargoCli = True Then
                ' With cargoCli the row's ImpTotCARFA is subtracted from both totals. Only the
                ' discount total is rounded to NumDecimales, away from zero; for example, 150 −
                ' 4.125 = 145.875 becomes 145.88 with 2 decimals.
                ImporteTotalCIVA = ImporteTotalCIVA - rstDatosCab.Item("ImpTotCARFA")
                ImporteTotalDescuento = Math.Round(ImporteTotalDescuento - rstDatosCab.Item("ImpTotCARFA"), NumDecimales, MidpointRounding.AwayFromZero)
            End If

            ' A null idEmpCon is passed as -1 to obtnerNombreAseguradora.
            Dim idEsgur As String = obtnerNombreAseguradora(CType(IIf(IsDBNull(rstDatosCab.Item("idEmpCon")) = True, -1, rstDatosCab.Item("idEmpCon")), Long))

            ' Every header object gets the same totals, date, numbering and payment data, all
            ' taken from this single row.
            For Each objDatos As DatosListados In listadoPresup

                objDatos.Texto31 = IIf(cargoCli = True, TitulosListados.Texto44, TitulosListados.Texto47)

                objDatos.Numerico30 = NumDecimales
                objDatos.Numerico7 = ImporteTotalCIVA
                objDatos.Numerico8 = ImporteTotalCargoFacturaCIVA
                objDatos.Numerico9 = ImporteTotalDescuento
                objDatos.Numerico10 = rstDatosCab.Item("ImpTotCARFA")
                objDatos.Numerico11 = rstDatosCab.Item("PORIVAT")
                objDatos.Texto21 = tempFormaPago
                objDatos.Numerico20 = ImporteTotalFormaPago
                objDatos.Fecha1 = rstDatosCab.Item("FECha")
                objDatos.Texto20 = facSimplificada

                objDatos.Texto41 = idEsgur
                objDatos.Texto42 = IIf(IsDBNull((rstDatosCab.Item("extfacdof"))), "", rstDatosCab.Item("extfacdof"))

                ' A positive forpag means bank details are filled in; otherwise Texto8 gets the
                ' Texto26 label and the other bank fields are cleared.
                If rstDatosCab.Item("forpag") > 0 Then

                    Dim banco As String = ""
                    Dim sucursal As String = ""
                    Dim iban1 As String = ""
                    Dim iban2 As String = ""
                    Dim swift As String = ""
                    Dim dir1 As String = ""
                    Dim dir2 As String = ""
                    Dim dir3 As String = ""
                    Dim pais As String = ""

                    Dim datoEncontrado As Boolean = False
                    ' When cuentaBancoDesdeFactura is set, bank data comes from the first FA13DIRF
                    ' row for the document; if there is no such row, datoEncontrado stays False
                    ' and the header row's columns are used instead.
                    If cuentaBancoDesdeFactura Then
                        Dim sqlFPago As String = "SELECT* FROM FA13DIRF WHERE idEmpresa = " + CStr(numeroVentaImprimir) + ""
                        Dim tabFPago As DataTableReader = oConsulta.ConsultaBD_DataTableReader(sqlFPago)

                        If tabFPago.Read Then
                            banco = IIf(IsDBNull(tabFPago.Item("extfacBCO")) = True, "", tabFPago.Item("extfacBCO"))
                            sucursal = IIf(IsDBNull(tabFPago.Item("extfacSUC")) = True, "", tabFPago.Item("extfacSUC"))
                            swift = IIf(IsDBNull(tabFPago.Item("extfacSWF")) = True, "", tabFPago.Item("extfacSWF"))
                            dir3 = IIf(IsDBNull(tabFPago.Item("extfacDI3")) = True, "", tabFPago.Item("extfacDI3"))
                            iban2 = IIf(IsDBNull(tabFPago.Item("extfacCIB")) = True, "", tabFPago.Item("extfacCIB"))
                            iban1 = IIf(IsDBNull(tabFPago.Item("extfacIBA")) = True, "", tabFPago.Item("extfacIBA"))
                            dir1 = IIf(IsDBNull(tabFPago.Item("extfacDI1")) = True, "", tabFPago.Item("extfacDI1"))
                            dir2 = IIf(IsDBNull(tabFPago.Item("extfacDI2")) = True, "", tabFPago.Item("extfacDI2"))
                            pais = IIf(IsDBNull(tabFPago.Item("extfacDI4")) = True, "", tabFPago.Item("extfacDI4"))
                            datoEncontrado = True
                        End If
                        tabFPago.Close()
                    End If

                    If datoEncontrado = True Then
                        objDatos.Texto8 = banco
                        ' In both branches Texto9 receives the CIB value and Texto11 the IBA
                        ' value.
                        objDatos.Texto9 = iban2
                        objDatos.Texto10 = sucursal
                        objDatos.Texto11 = iban1
                        objDatos.Texto12 = dir2
                        objDatos.Texto13 = dir1
                        objDatos.Texto14 = swift
                        objDatos.Texto15 = dir3
                        objDatos.Texto45 = pais
                    Else
                        objDatos.Texto8 = IIf(IsDBNull(rstDatosCab.Item("extfacBCO")) = True, "", rstDatosCab.Item("extfacBCO"))
                        objDatos.Texto9 = IIf(IsDBNull(rstDatosCab.Item("extfacCIB")) = True, "", rstDatosCab.Item("extfacCIB"))
                        objDatos.Texto11 = IIf(IsDBNull(rstDatosCab.Item("extfacIBA")) = True, "", rstDatosCab.Item("extfacIBA"))

                        ' Quotes with usarDatosRectificado take branch, address and SWIFT from the
                        ' NETFac columns; every other case uses the FacSUC, extfacDI2 and FA
                        ' columns.
                        If esPresupuesto And usarDatosRectificado Then
                            objDatos.Texto10 = IIf(IsDBNull(rstDatosCab.Item("NETFacSUC")) = True, "", rstDatosCab.Item("NETFacSUC"))
                            objDatos.Texto12 = IIf(IsDBNull(rstDatosCab.Item("NETFacDI2")) = True, "", rstDatosCab.Item("NETFacDI2"))
                            objDatos.Texto13 = IIf(IsDBNull(rstDatosCab.Item("NETFacDI1")) = True, "", rstDatosCab.Item("NETFacDI1"))
                            objDatos.Texto14 = IIf(IsDBNull(rstDatosCab.Item("NETFacSWF")) = True, "", rstDatosCab.Item("NETFacSWF"))
                            objDatos.Texto15 = IIf(IsDBNull(rstDatosCab.Item("NETFacDI3")) = True, "", rstDatosCab.Item("NETFacDI3"))
                        Else
                            objDatos.Texto10 = IIf(IsDBNull(rstDatosCab.Item("FacSUC")) = True, "", rstDatosCab.Item("FacSUC"))
                            objDatos.Texto12 = IIf(IsDBNull(rstDatosCab.Item("extfacDI2")) = True, "", rstDatosCab.Item("extfacDI2"))
                            objDatos.Texto13 = IIf(IsDBNull(rstDatosCab.Item("FADir1")) = True, "", rstDatosCab.Item("FADir1"))
                            objDatos.Texto14 = IIf(IsDBNull(rstDatosCab.Item("FASWIFT")) = True, "", rstDatosCab.Item("FASWIFT"))
                            objDatos.Texto15 = IIf(IsDBNull(rstDatosCab.Item("FADir3")) = True, "", rstDatosCab.Item("FADir3"))
                        End If


                        objDatos.Texto45 = IIf(IsDBNull(rstDatosCab.Item("extfacDI4")) = True, "", rstDatosCab.Item("extfacDI4"))

                    End If

                Else
                    ' Texto45 is not cleared in this branch.
                    objDatos.Texto8 = TitulosListados.Texto26
                    objDatos.Texto9 = ""
                    objDatos.Texto10 = ""
                    objDatos.Texto11 = ""
                    objDatos.Texto12 = ""
                    objDatos.Texto13 = ""
                    objDatos.Texto14 = ""
                    objDatos.Texto15 = ""
                End If

                ' This may be replaced later by "SI" when payments are listed and MuestraPagos is
                ' set.
                objDatos.Texto16 = IIf(esPresupuesto = True, TitulosListados.Texto52, TD_Factura)

                ' Both branches of each IIf return the same field, so these lines copy the shared
                ' values unchanged; an empty value stays empty.
                objDatos.Texto1 = IIf(Dr_Td_TD01.Length = 0, Dr_Td_TD01, Dr_Td_TD01)
                objDatos.Texto2 = IIf(SDx.Length = 0, SDx, SDx)
                objDatos.Texto7 = IIf(Sector.Length = 0, Sector, Sector)
                objDatos.Texto3 = IIf(Empresa.Length = 0, Empresa, Empresa)
                objDatos.Texto6 = IIf(Taller.Length = 0, Taller, Taller)
                objDatos.Texto4 = IIf(Serie.Length = 0, "", Serie)
                objDatos.Texto5 = IIf(Caja.Length = 0, Caja, Caja)
                objDatos.Texto70 = TitulosListados.Texto164 & IIf(regTaller.Length = 0, "", regTaller)
                objDatos.Texto25 = IIf(SubDocumento.Length = 0, "", SubDocumento)

                objDatos.Texto26 = IIf(TD_Factura.Length = 0, "", TD_Factura)

                objDatos.Texto27 = IIf(TipoSerieTaller.Length = 0, "", TipoSerieTaller)

                objDatos.Texto34 = textoFacSimplificada
                objDatos.Texto35 = rutaLogotipoEntidadContable
                objDatos.Texto36 = listadoPresupuestoTaller
                ' With traerAno the number text starts with the year of FECha followed by the
                ' Texto41 separator. For invoices prefijoFactura is appended, and when the text is
                ' not empty Texto41 and zero padding follow. Str adds a leading space for positive
                ' numbers, so for document 12 Str gives " 12" (length 3): nCeros is 5, and the
                ' loop from 0 to 5 appends six zeros.
                objDatos.Texto17 = IIf(traerAno, Year(CType(rstDatosCab.Item("FECha"), Date)) & TitulosListados.Texto41, "")
                If esPresupuesto = False Then
                    objDatos.Texto17 += prefijoFactura
                    If objDatos.Texto17.Length > 0 Then
                        objDatos.Texto17 += TitulosListados.Texto41
                        Dim nCeros As Integer = 8 - Str(numeroVentaImprimir).Length
                        For z As Integer = 0 To nCeros
                            objDatos.Texto17 += "0"
                        Next
                    End If
                End If

                ' Vehicle data is read only when numpedido is positive. The shared fields
                ' NumBastidor, NumMotor, NumMatricula, fecha_entrega and VehiculoPedido are read
                ' right after CargarDatosVehiculo, and empty values fall back to the Texto30/31/32
                ' titles or to "".
                If IsDBNull(rstDatosCab.Item("numpedido")) = False Then
                    If rstDatosCab.Item("numpedido") > 0 Then
                        CargarDatosVehiculo(rstDatosCab.Item("numpedido"))
                        ' tipoFacturaString is overwritten for each header object, so the last one
                        ' is what the observations use when tipoFactura > 0.
                        tipoFacturaString = obtnerDatosClienteXVehiculo(rstDatosCab.Item("numpedido"))

                        objDatos.Texto48 = IIf(NumBastidor.Length = 0, TitulosListados.Texto30, NumBastidor)
                        objDatos.Texto43 = IIf(NumMotor.Length = 0, TitulosListados.Texto31, NumMotor)
                        objDatos.Texto44 = IIf(NumMatricula.Length = 0, TitulosListados.Texto32, NumMatricula)
                        objDatos.Texto47 = IIf(fecha_entrega.Length = 0, "", fecha_entrega)

                        objDatos.Texto46 = IIf(VehiculoPedido.Length = 0, "", VehiculoPedido)
                        objDatos.Texto69 = IIf(IsDBNull(rstDatosCab.Item("NumVin")) = True, "", rstDatosCab.Item("NumVin"))

                    End If
                End If

                objDatos.Texto22 = listadoOperacionesBlanco

                objDatos.Texto28 = SectorCifGrupoTaller
                objDatos.Numerico29 = numBYEmpresa
                objDatos.Numerico28 = numClientePorEmpresa

                If IsDBNull(rstDatosCab.Item("seccli")) = False Then
                    ' seccli = -1 sets tempMatricula; after the loop, a non-empty tempMatricula
                    ' chooses the two-line note instead of the document-type note.
                    If rstDatosCab.Item("seccli") = -1 Then
                        tempMatricula = TitulosListados.Texto53
                    End If
                End If

                If esPresupuesto = False Then
                    ' tempKm is built only for invoices, starting with the Texto54 label and
                    ' Usuari; it is printed as the second note beside tempMatricula.
                    tempKm = TitulosListados.Texto54 & IIf(IsDBNull(rstDatosCab.Item("Usuari")) = True, "", rstDatosCab.Item("Usuari"))
                    tempKm = tempKm & IIf(IsDBNull(rstDatosCab.Item("")) = True, "", "" & rstDatosCab.Item(""))
                    tempKm = tempKm & IIf(IsDBNull(rstDatosCab.Item("")) = True, "", "" & rstDatosCab.Item(""))
                    tempKm = tempKm & ""
                    tempKm = tempKm & IIf(IsDBNull(rstDatosCab.Item("")) = True, rstDatosCab.Item("FECha"), rstDatosCab.Item(""))
                End If

                ' For quotes, the Texto55 label and usuopewkm are appended to the base text taken
                ' from listadoOperacionesBlanco.
                If esPresupuesto AndAlso IsDBNull(rstDatosCab.Item("usuopewkm")) = False Then
                    objDatos.Texto22 = objDatos.Texto22 & TitulosListados.Texto55 & rstDatosCab.Item("usuopewkm")
                End If

            Next


        End If

        rstDatosCab.Close()


        Dim espera3 As Integer
        For espera3 = 0 To espera3 < 3000
        Next


        'Sub informe Operaciones
        Dim listadoOperaciones As List(Of DatosListados) = New List(Of DatosListados)

        ' Without cargoCli the line columns are read as stored. With cargoCli the query computes
        ' each line's values: IMPREC 100, PORDTO 10, CANTID 2 and PORIVA 21 give ImporteDto 10,
        ' ImporteBase 180 and importeIva 37.8.
        If cargoCli = False Then
            sqlCab = "SELECT NAGRU, idEmpresa, idEmpLin, OPTRAB,FAMI, DESPRE, CANTID, IMPREC, PORDTO, IMDTO, IMPCIVA" +
            ", CodGru, CodGru" +
            " FROM FA13" + Op_TS_TS13 + "LIN PL WHERE idEmpresa = " + CStr(numeroVentaImprimir)
        Else
            sqlCab = "SELECT NAGRUC, idEmpLin, OPTRAB, DESPRE" +
                ", isnull((Select FAMI from RE06 WHERE Sector = PL.Sector AND Operacio = PL.OPTRAB),'')AS Familia" +
                   ", CANTID, IMPREC" +
                   ", IMPREC * PORDTO / 100 AS ImporteDto" +
                   ", PORDTO, PORIVA" +
                   ", ((IMPREC - (IMPREC * PORDTO / 100)) * CANTID) AS ImporteBase" +
                   ", ((((IMPREC - (IMPREC * PORDTO / 100)) * CANTID) * PORIVA) / 100) AS importeIva" +
                   ", CodGru, CodGru" +
                   " FROM FA13" + Op_TS_TS13 + "LIN PL WHERE idEmpresa = " + CStr(numeroVentaImprimir)
        End If
        ' Ordering by idEmpLin keeps the lines in the order they were entered.
        sqlCab += " ORDER BY idEmpLin ASC"

        rstDatosCab = oConsulta.ConsultaBD_DataTableReader(sqlCab)
        While rstDatosCab.Read
            Dim objDatosOper As New DatosListados

            ' Only the id, quantity, unit price and discount percent are copied, and both query
            ' shapes provide those columns.
            objDatosOper.Numerico1 = rstDatosCab.Item("idEmpLin")
            objDatosOper.Numerico2 = rstDatosCab.Item("CANTID")
            objDatosOper.Numerico3 = rstDatosCab.Item("IMPREC")
            objDatosOper.Numerico4 = rstDatosCab.Item("PORDTO")

            objDatosOper.Texto34 = textoFacSimplificada
            objDatosOper.Numerico30 = NumDecimales

            listadoOperaciones.Add(objDatosOper)

        End While

        rstDatosCab.Close()

        Dim espera4 As Integer
        For espera4 = 0 To espera4 < 2000
        Next

        ' Runs before this method adds any entry to listaObservaciones.
        Call vaciarAlbaranes()

        ' A positive invoice type produces one note with tipoFacturaString. Otherwise payment
        ' notes are tried for invoices, and the fallback notes are used when no payment method was
        ' found.
        If tipoFactura > 0 Then
            Dim objObsTipo As New DatosListados
            objObsTipo.Texto1 = tipoFacturaString
            listaObservaciones.Add(objObsTipo)
        Else
            Dim tieneFormaPago As Boolean = False
            If esPresupuesto = False Then
                ' With no row the balance starts at 0.
                Dim importePendiente As Double = If(listadoPresup.Count > 0, listadoPresup(0).Numerico11, 0)
                Dim consultarPagos As Boolean = False
                sqlCab = "" & numeroVentaImprimir
                rstDatosCab = oConsulta.ConsultaBD_DataTableReader(sqlCab)
                ' consultarPagos and tieneFormaPago are set from the single row read; with no row
                ' both stay False, so the fallback notes are printed.
                If rstDatosCab.Read Then
                    If rstDatosCab.Item("") = 0 Then
                        consultarPagos = True
                    Else
                        tieneFormaPago = True
                    End If
                End If

                If consultarPagos Then
                    Dim incluirPedidos As Boolean = True
                    ' Payments from orders are excluded when the invoice table suffix TD13 is in
                    ' use, and included otherwise.
                    If Op_Td_TD13 = oPv.Tr_Td_TD13 Then
                        incluirPedidos = False
                    Else
                        incluirPedidos = True
                    End If
                    sqlCab = "" & numeroVentaImprimir & "" & incluirPedidos & ""
                    sqlCab = sqlCab & ""
                    rstDatosCab = oConsulta.ConsultaBD_DataTableReader(sqlCab)
                    ' The same SQL text runs twice, once as a reader and once as a table; only the
                    ' DataTable rows are used.
                    Dim tablaPagos As DataTable = oConsulta.ConsultaBD_DataTable(sqlCab)
                    If tablaPagos.Rows.Count > 0 Then
                        tieneFormaPago = True
                        For Each fila As DataRow In tablaPagos.Rows
                            ' Each payment lowers the balance, which is rounded to NumDecimales,
                            ' and each note shows the balance after that payment; starting from
                            ' 121, payments of 21 and 50 show 100 and then 50.
                            importePendiente = Math.Round(importePendiente - fila(""), NumDecimales, MidpointRounding.AwayFromZero)
                            Dim objPago As New DatosListados
                            objPago.Texto1 = fila("FECha") & "" & fila("") & "" & fila("") & "" & importePendiente
                            listaObservaciones.Add(objPago)
                        Next
                    End If

                    ' With MuestraPagos set, every header object's Texto16 becomes "SI", replacing
                    ' the document type set earlier.
                    If MuestraPagos Then
                        For Each objDatos As DatosListados In listadoPresup
                            objDatos.Texto16 = "SI"
                        Next
                    End If
                End If
            End If

            ' Without a payment method, a set tempMatricula produces two notes (tempMatricula,
            ' then tempKm); otherwise a single note with the quote or invoice label is added.
            If Not tieneFormaPago Then
                If tempMatricula.Length > 0 Then
                    Dim objObs As New DatosListados
                    objObs.Texto1 = "" & tempMatricula
                    listaObservaciones.Add(objObs)
                    objObs = New DatosListados
                    objObs.Texto1 = "" & tempKm
                    listaObservaciones.Add(objObs)
                Else
                    Dim objObsDoc As New DatosListados
                    objObsDoc.Texto1 = IIf(esPresupuesto, TitulosListados.Texto52, TD_Factura) & ""
                    listaObservaciones.Add(objObsDoc)
                End If
            End If
        End If

        ' Ticketbai data is handled only for invoices and only while TicketbaiActivado is set.
        If esPresupuesto = False Then
            If TicketbaiActivado Then
                Dim identificadorTicketbai As String = ""
                Dim textoQrTicketbai As String = ""
                If TicketbaiActivado Then
                    Dim rstTicketbai As DataTableReader = oConsulta.ConsultaBD_DataTableReader("" & numeroVentaImprimir)
                    If rstTicketbai.Read Then
                        identificadorTicketbai = IIf(IsDBNull(rstTicketbai.Item("")), "", rstTicketbai.Item(""))
                        textoQrTicketbai = IIf(IsDBNull(rstTicketbai.Item("")), "", rstTicketbai.Item(""))
                    End If
                    rstTicketbai.Close()
                    ' A non-empty identifier is copied to Texto32 of every header object.
                    If identificadorTicketbai.Length > 0 Then
                        For Each objDatos As DatosListados In listadoPresup
                            objDatos.Texto32 = identificadorTicketbai
                        Next
                    End If
                    Dim altoQr As Single = 30
                    Dim textoQr As String = textoQrTicketbai
                    If textoQr.Length > 0 Then
                        ' The QR code is encoded in byte mode at scale 3, black on white, with the
                        ' text converted as UTF-8.
                        Dim colorFondo As Integer = Color.FromArgb(255, 255, 255, 255).ToArgb()
                        Dim colorFrente As Integer = Color.FromArgb(255, 0, 0, 0).ToArgb()
                        Dim qrEncoder As New QRCodeEncoder
                        qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                        qrEncoder.QRCodeScale = Integer.Parse(3)
                        qrEncoder.QRCodeVersion = 0
                        qrEncoder.QRCodeBackgroundColor = Color.FromArgb(colorFondo)
                        qrEncoder.QRCodeForegroundColor = Color.FromArgb(colorFrente)
                        ' Any exception from encoding or saving is caught and ignored, which
                        ' leaves Texto33 unset on the header objects.
                        Try
                            Using imagenQr As Image = qrEncoder.Encode(textoQr, System.Text.Encoding.UTF8)
                                altoQr = imagenQr.Height
                                imagenQr.Save(Application.StartupPath & "", System.Drawing.Imaging.ImageFormat.Png)
                            End Using
                            For Each objDatos As DatosListados In listadoPresup
                                objDatos.Texto33 = Application.StartupPath & ""
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        End If

        ' Every header object gets its label texts from traducirTexto through oConsulta, with one
        ' call per field per object, so the number of calls grows with the number of header rows.
        For Each objDatos As DatosListados In listadoPresup
            objDatos.Texto58 = traducirTexto(oConsulta, "")
            objDatos.Texto51 = traducirTexto(oConsulta, "")
            objDatos.Texto59 = traducirTexto(oConsulta, "")
            objDatos.Texto60 = traducirTexto(oConsulta, "")
            objDatos.Texto52 = traducirTexto(oConsulta, "")
            objDatos.Texto53 = traducirTexto(oConsulta, "")
            objDatos.Texto54 = traducirTexto(oConsulta, "")
            objDatos.Texto55 = traducirTexto(oConsulta, "")
            objDatos.Texto56 = traducirTexto(oConsulta, "")
            objDatos.Texto57 = traducirTexto(oConsulta, "")
            objDatos.Texto37 = traducirTexto(oConsulta, "")
            objDatos.Texto38 = traducirTexto(oConsulta, "")
            objDatos.Texto39 = traducirTexto(oConsulta, "")
            objDatos.Texto40 = traducirTexto(oConsulta, "")
            objDatos.Texto63 = traducirTexto(oConsulta, "")
            objDatos.Texto61 = traducirTexto(oConsulta, "")
            objDatos.Texto62 = traducirTexto(oConsulta, "")
            objDatos.Texto50 = traducirTexto(oConsulta, "")
            objDatos.Texto64 = traducirTexto(oConsulta, "")
            objDatos.Texto66 = traducirTexto(oConsulta, "")
            objDatos.Texto67 = traducirTexto(oConsulta, "")
            objDatos.Texto68 = traducirTexto(oConsulta, "")
            objDatos.Texto65 = traducirTexto(oConsulta, "")
        Next

        ' The header list goes to listaResultado for the main report and the line list to
        ' listaSubInforme for the sub-report.
        listaResultado = listadoPresup
        listaSubInforme = listadoOperaciones
        ' TieneIRPF is only ever set to True here, when a nonzero Matricula or matricul amount was
        ' found; it is never set back to False.
        If ImporteTotalFormaPago <> 0 Then
            TieneIRPF = True
        End If

        Dim espera5 As Integer
        For espera5 = 0 To espera5 < 3000
        Next

    End Sub


End Class
