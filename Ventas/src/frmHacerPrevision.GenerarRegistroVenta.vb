' Writes the header record of a sale into the local database, in the table chosen by the document
' type in iTipoDoc, and replaces that record when numVentaGenerar already holds a number. The
' total stored before the replacement is read first, so the movement logic at the end can compare
' it with the new total from gridTotales. The row is built as one string of field constants, each
' closed by FIN_CAMPO, and handed to Insert_BD_Local. For FACTURA and ALBARAN, a successful insert
' is followed by a movement saved through GuardarMovimientoVenta.
Partial Public Class frmHacerPrevision
    Inherits Form


    ''' <summary>
    ''' Returns False when an existing row could not be deleted or the insert added no row; whether
    ''' a movement is saved does not change the result.
    ''' </summary>
    Private Function GenerarRegistroVenta() As Boolean
        Dim todoOK As Boolean = True
        Dim ventaExistente As Boolean = False
        ' This stays the table when iTipoDoc matches none of the cases below.
        Dim tablaVenta As String = TABLA_VENTAS_PRESUPUESTO

        Select Case iTipoDoc
            Case TiposDocumento.PRESUPUESTO : tablaVenta = TABLA_VENTAS_PRESUPUESTO
            Case TiposDocumento.FACTURA : tablaVenta = TABLA_VENTAS_FACTURA
            Case TiposDocumento.ALBARAN : tablaVenta = TABLA_VENTAS_ALBARAN
            Case TiposDocumento.FACTURA_SIN_IVA : tablaVenta = TABLA_VENTAS_FACTURA_SIN_IVA
            Case TiposDocumento.PEDIDO : tablaVenta = TABLA_VENTAS_PEDIDO
        End Select

        ' Read before the old row is deleted, so for an existing sale it holds the last saved
        ' total, which is compared with the grid total when deciding on a movement.
        Dim TotalRegistroParcial As Double = TotalFactura(numVentaGenerar, tablaVenta)


        'Comprobar si ya existe un registro de la venta
        If numVentaGenerar = pNULL_DATO Then
            ' Only this path leaves ventaExistente False, so a new sale skips the cobro check and
            ' always starts as pending.
            numVentaGenerar = ObtenerNumVenta(BD_Loc, iTipoDoc, True)
        Else
            ventaExistente = True
            todoOK = False

            If BD_Loc.Delete_BD_Local(tablaVenta, WHERE_CODIGO_VENTA & numVentaGenerar) > 0 Then
                todoOK = True

                If iTipoDoc = TiposDocumento.FACTURA Or iTipoDoc = TiposDocumento.ALBARAN Then 'quitar el stock descontado
                    ' Stock rows are removed only when this sum is zero; otherwise they stay in
                    ' place.
                    Dim stockAModificar As Double = SumaCantidadProductosVenta_EnPresupuesto_YnoPrefacturadosEnPrevision(BD_Loc, numVentaGenerar, iTipoDoc)
                    If stockAModificar = 0 Then
                        If iTipoDoc = TiposDocumento.FACTURA Then
                            If BD_Loc.Delete_BD_Local(DESCONTAR_STOCK_FACTURA, DESCONTAR_STOCK_PRODUCTO_FACTURA & numVentaGenerar & DESCONTAR_STOCK_COMO_RESERVADOS & CStr(RESERVADOS_NO)) > 0 Then
                                todoOK = True
                            End If

                        ElseIf iTipoDoc = TiposDocumento.ALBARAN Then
                            If BD_Loc.Delete_BD_Local(DESCONTAR_STOCK_ALBARAN, DESCONTAR_STOCK_PRODUCTO_ALBARAN & numVentaGenerar & DESCONTAR_STOCK_COMO_RESERVADOS & CStr(RESERVADOS_NO)) > 0 Then
                                todoOK = True
                            End If
                        End If
                    End If
                End If
            End If
        End If


        If todoOK Then
            'Inicio las variables conteniendo los valores a guardar
            Dim fecha As String
            Dim valores As String
            Dim estadoCobro As String
            fecha = dtpFecha.Value.ToString(FORMATO_FECHA_BD)

            valores = ""
            ' The proforma reference is added only when NO_PREVISION is set and BD_Loc has no
            ' client. The row date then becomes the proforma's date, and that date is also passed
            ' to the movement below.
            If NO_PREVISION And BD_Loc.idCliente = pNULL_DATO Then
                If iTipoDoc = TiposDocumento.FACTURA And numFacturaProforma > pNULL_DATO Then
                    valores = valores & CAMPO_FACTURA_PROFORMA & numFacturaProforma & FIN_CAMPO
                    fecha = fechaFacturaProforma.ToString(FORMATO_FECHA_BD)
                End If
            End If

            estadoCobro = ESTADO_PENDIENTE_COBRO
            If ventaExistente Then
                ' This is evaluated after the old row was deleted; the sale is marked cobrado once
                ' the value reaches the grid total, e.g. 120 against a total of 100.
                Dim cobrado As Double = SumaCantidadProductosVenta_EnPresupuesto_YnoPrefacturadosEnPrevision(BD_Loc, numVentaGenerar, iTipoDoc)
                If cobrado >= gridTotales.Rows(0).Cells(nomColImportes).Value Then estadoCobro = ESTADO_COBRADO
            End If

            valores = valores & CAMPO_CODIGO_VENTA & numVentaGenerar & FIN_CAMPO
            valores = valores & CAMPO_FECHA & fecha & FIN_CAMPO
            valores = valores & CAMPO_FECHA_REGISTRO & DateTime.Now.ToString(FORMATO_FECHA_HORA) & FIN_CAMPO
            valores = valores & CAMPO_CLIENTE & codCliente & FIN_CAMPO
            valores = valores & CAMPO_ESTADO_COBRO & estadoCobro & FIN_CAMPO
            valores = valores & CAMPO_BASE_IMPONIBLE & gridTotales.Rows(0).Cells(nomColImportes_sIVA).Value & FIN_CAMPO
            valores = valores & CAMPO_IVA & gridTotales.Rows(0).Cells(nomColImportes_IVA).Value & FIN_CAMPO
            valores = valores & CAMPO_TOTAL & gridTotales.Rows(0).Cells(nomColImportes).Value & FIN_CAMPO
            valores = valores & CAMPO_RECARGO & gridTotales.Rows(0).Cells(nomColRecargo).Value & FIN_CAMPO
            valores = valores & CAMPO_DESCUENTO & gridTotales.Rows(0).Cells(nomColDtoImporte).Value & FIN_CAMPO
            valores = valores & CAMPO_EMPLEADO & idEmp & FIN_CAMPO
            valores = valores & CAMPO_SESION & nomSesion & FIN_CAMPO
            ' Single quotes are doubled so the name can sit inside a quoted SQL literal.
            valores = valores & CAMPO_NOMBRE_PREVISION & Replace(txtNomPrevision.Text, "'", "''") & FIN_CAMPO
            If cajaActual Is Nothing Then
                ' CAMPO_CAJA_NULA is appended on its own, without a FIN_CAMPO after it.
                valores &= CAMPO_CAJA_NULA
            Else
                valores = valores & CAMPO_CAJA & cajaActual.codigo & FIN_CAMPO
            End If

            If iTipoDoc = TiposDocumento.PRESUPUESTO Then
                If mesesValidez > 0 Then
                    ' AddMonths keeps the day of the month and clamps it to the month's last day,
                    ' so a 31st plus one month gives the 30th of a 30-day month. With zero or
                    ' negative months, no validity date is stored.
                    valores = valores & CAMPO_FECHA_VALIDEZ & dtpFecha.Value.AddMonths(mesesValidez).ToString(FORMATO_FECHA_BD) & FIN_CAMPO
                End If
            End If

            If iTipoDoc = TiposDocumento.FACTURA Or iTipoDoc = TiposDocumento.ALBARAN Then
                valores = valores & CAMPO_FECHA_VENCIMIENTO & ObtenerFechaVencimiento(BD_Loc, codCliente).ToString(FORMATO_FECHA_BD) & FIN_CAMPO
            End If

            If BD_Loc.Insert_BD_Local(tablaVenta, valores, "") < 1 Then
                todoOK = False
            Else
                If iTipoDoc = TiposDocumento.FACTURA Or iTipoDoc = TiposDocumento.ALBARAN Then
                    Dim concepto As String = CONCEPTO_FACTURA
                    If iTipoDoc = TiposDocumento.ALBARAN Then concepto = CONCEPTO_ALBARAN
                    ' A missing caja is passed to the movement as pNULL_DATO.
                    Dim codCaja As Long = If(cajaActual Is Nothing, CLng(pNULL_DATO), CLng(cajaActual.codigo))

                    Dim cobrado As Double = SumaCantidadProductosVenta_EnPresupuesto_YnoPrefacturadosEnPrevision(BD_Loc, numVentaGenerar, iTipoDoc)
                    ' When the sum is zero, the full grid total is recorded as a cargo.
                    If cobrado = 0 Then
                        GuardarMovimientoVenta(BD_Loc, iTipoDoc, numVentaGenerar, fecha, MOVIMIENTO_CARGO, concepto, codCaja, CDbl(gridTotales.Rows(0).Cells(nomColImportes).Value), 0, 0)
                    Else
                        ' Otherwise a movement is written only if the total differs from the one
                        ' read before the delete. If the debt up to movement 1 is zero, it is
                        ' saved as a fresh cargo, else as an ajuste, both for the full new total.
                        If TotalRegistroParcial <> gridTotales.Rows(0).Cells(nomColImportes).Value Then
                            concepto = CONCEPTO_MODIFICACION_FACTURA
                            If iTipoDoc = TiposDocumento.ALBARAN Then concepto = CONCEPTO_MODIFICACION_ALBARAN

                            If ObtenerDeudaVentaHastaNumMovimiento(BD_Loc, iTipoDoc, numVentaGenerar, 1) = 0 Then
                                GuardarMovimientoVenta(BD_Loc, iTipoDoc, numVentaGenerar, fecha, MOVIMIENTO_CARGO, concepto, codCaja, CDbl(gridTotales.Rows(0).Cells(nomColImportes).Value), 0, 0)
                            Else
                                GuardarMovimientoVenta(BD_Loc, iTipoDoc, numVentaGenerar, fecha, MOVIMIENTO_AJUSTE, concepto, codCaja, CDbl(gridTotales.Rows(0).Cells(nomColImportes).Value), 0, 0)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The result is True even when no movement was needed.
        Return todoOK
    End Function


End Class
