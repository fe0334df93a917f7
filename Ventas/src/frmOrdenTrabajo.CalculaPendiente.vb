' Keeps a work order's detail grid in step with its totals, its tax breakdown and the amount still
' pending. calculaPendiente reads every row of gridDetalles. It writes formatted sums into
' gridTotales, the IRPF and RE labels and DataGridView1, then rebuilds gridImpuesto with one row
' per tax rate, which posicionTipoImpuesto finds or creates. Clicking the delete or employee
' column opens a modal dialog. A confirmed delete removes the row, then runs calculaPendiente and
' calculaBotones again. Enter in the code column moves to the next visible column; in any other
' column it runs cmdLibre_Click. existeFactura checks the database for an invoice tied to
' CodigoDocumento.
Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to frmEmpleados along with bd when an employee is picked.
    ''' </summary>
    Private util As Utilidades.Utilidades1
    ''' <summary>
    ''' Passed to frmEliminarDetalle when a detail row is deleted.
    ''' </summary>
    Private rutaPlantillas As String
    ''' <summary>
    ''' Appended to the invoice lookup query in existeFactura.
    ''' </summary>
    Private CodigoDocumento As Long

    ''' <summary>
    ''' Compruebo si existe alguna factura para esa OT
    ''' </summary>
    ''' <returns></returns>
    Public Function existeFactura() As Boolean
        ' The result starts as one resource flag. It changes to a second flag only when the query
        ' returns at least one row, so the row's content is never read.
        Dim existe As Boolean = My.Resources.Idioma.frmOrdenTrabajo_Facturaexiste <> 0
        ' The numeric code is concatenated straight onto the query text from resources, so it
        ' needs no quoting.
        Dim strConsulta As String = My.Resources.Idioma.frmOrdenTrabajo_compruebaFactura & CodigoDocumento
        Dim LectorBD As DataTableReader = bd.ConsultaBD_DataTableReader(strConsulta)
        If LectorBD.Read Then
            existe = My.Resources.Idioma.frmOrdenTrabajo_SiExisteFactura <> 0
        End If
        LectorBD.Close()
        Return existe
    End Function

    ''' <summary>
    ''' Before a cell is edited, the Codigo cell of that row gets a value (a resource default if it
    ''' is empty). That value is also copied into the cell's Tag, so the Tag holds the code as it
    ''' stood when editing began.
    ''' </summary>
    Private Sub gridDetalles_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles gridDetalles.CellBeginEdit
        If IsNothing(gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Value) Then
            gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Value = My.Resources.Idioma.frmOrdenTrabajo_UltimaFactura
            gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Tag = gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Value
        Else
            gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Tag = gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Codigo).Value
        End If
        calculaBotones(My.Resources.Idioma.frmOrdenTrabajo_sinDescuento <> 0)
    End Sub

    ''' <summary>
    ''' Every total is rebuilt from the rows currently in gridDetalles, so the method can run again
    ''' after any insert or delete without counting anything twice.
    ''' </summary>
    Private Sub calculaPendiente()
        TopMost = My.Resources.Idioma.frmOrdenTrabajo_TopMost <> 0
        Dim pdtAnterior As Double = My.Resources.Idioma.D_Double_0
        Dim cobroAnterior As Double = My.Resources.Idioma.D_Double_0
        Dim totalCobrado As Double = My.Resources.Idioma.D_Double_0
        Dim totalFacturado As Double = My.Resources.Idioma.D_Double_0
        Dim cantPagar As Double = My.Resources.Idioma.D_Double_1
        Dim impRE As Double = My.Resources.Idioma.D_Double_1

        For Each fila As DataGridViewRow In gridDetalles.Rows
            totalFacturado += fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_importeBruto).Value
            totalCobrado += fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_importeCobrado).Value
            ' Two modes for the pending figure: if descuentoAplicado equals the resource value,
            ' the discounted detail amount is added as it stands. Otherwise the bruto amount is
            ' taken off it first.
            If descuentoAplicado = My.Resources.Idioma.frmOrdenTrabajo_ImporteDescontado Then
                pdtAnterior += fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_ImporteDescontadoDetalle).Value
            Else
                pdtAnterior += fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_ImporteDescontadoDetalle).Value - fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_importeBruto).Value
            End If
            cobroAnterior += fila.Cells(My.Resources.Idioma.frmOrdenTrabajo_importeAplazado).Value
        Next
        ' Only totalFacturado is rounded before use, with ties away from zero. At two digits,
        ' 0.125 becomes 0.13, where banker's rounding would give 0.12.
        totalFacturado = Math.Round(totalFacturado, My.Resources.Idioma.D_Integer_2, MidpointRounding.AwayFromZero)
        ' FormatNumber uses Principal.numDecimales places with digit grouping, no forced leading
        ' zero and no parentheses, so 0.5 shows as ".5" and negatives keep a minus sign.
        gridTotales.Rows(My.Resources.Idioma.D_Integer_0).Cells(My.Resources.Idioma.PendienteCobrar).Value = FormatNumber(totalCobrado, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        gridTotales.Rows(My.Resources.Idioma.D_Integer_1).Cells(My.Resources.Idioma.Base2).Value = FormatNumber(cobroAnterior, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        gridTotales.Rows(My.Resources.Idioma.D_Integer_2).Cells(My.Resources.Idioma.importeBruto).Value = FormatNumber(pdtAnterior, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        ' Unlike its neighbours, this cell gets the raw rounded Double, not a formatted string.
        gridTotales.Rows(My.Resources.Idioma.D_Integer_3).Cells(My.Resources.Idioma.colImporteEntrada).Value = totalFacturado

        ' The IRPF amount is rounded, shown in its label and later stored negated in the totals,
        ' because it is subtracted from what is pending.
        cantPagar = Math.Round(calculaIRPF(), My.Resources.Idioma.D_Integer_2, MidpointRounding.AwayFromZero)
        lblValIRPF.Text = FormatNumber(cantPagar, Principal.numDecimales, TriState.False, TriState.False, TriState.True)

        impRE = Math.Round(calculaRE(), My.Resources.Idioma.D_Integer_2, MidpointRounding.AwayFromZero)
        lblValREquiv.Text = FormatNumber(impRE, Principal.numDecimales, TriState.False, TriState.False, TriState.True)

        gridTotales.Rows(My.Resources.Idioma.D_Integer_4).Cells(My.Resources.Idioma.importeDescuentoAcumulado).Value = FormatNumber(-cantPagar, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        gridTotales.Rows(My.Resources.Idioma.D_Integer_5).Cells(My.Resources.Idioma.TipoRegimenEquivalencia).Value = FormatNumber(impRE, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        ' Pending = pdtAnterior - IRPF + RE + totalFacturado. For example, 100 - 15 + 5 + 20 gives
        ' 110.
        gridTotales.Rows(My.Resources.Idioma.D_Integer_6).Cells(My.Resources.Idioma.PendienteAlbaran).Value = FormatNumber(pdtAnterior - cantPagar + impRE + totalFacturado, Principal.numDecimales, TriState.False, TriState.False, TriState.True)
        ' Copies the already formatted pending text, not a number, into DataGridView1.
        DataGridView1.Rows(My.Resources.Idioma.D_Integer_2).Cells(My.Resources.Idioma.Column4).Value = gridTotales.Rows(My.Resources.Idioma.D_Integer_6).Cells(My.Resources.Idioma.PendienteAlbaran).Value

        ' The breakdown is cleared and rebuilt, so rates that no longer appear in the details drop
        ' out.
        gridImpuesto.Rows.Clear()
        Dim tipoImpuesto As Double = My.Resources.Idioma.D_Double_0
        Dim importeDescuento As Double = My.Resources.Idioma.D_Double_0
        Dim baseImponible As Double = My.Resources.Idioma.D_Double_0
        Dim totalDescuentos As Double = My.Resources.Idioma.D_Double_0
        For Each rowDetalle As DataGridViewRow In gridDetalles.Rows
            baseImponible = rowDetalle.Cells(My.Resources.Idioma.frmOrdenTrabajo_ImporteDescontadoDetalle).Value
            tipoImpuesto = rowDetalle.Cells(My.Resources.Idioma.Column5).Value
            importeDescuento = rowDetalle.Cells(My.Resources.Idioma.frmOrdenTrabajo_importeBruto).Value
            ' Here descuentoAplicado is used directly as a Boolean, while the first loop compares
            ' it with a resource value.
            If descuentoAplicado Then baseImponible -= importeDescuento
            ' A row whose two amounts sum to exactly zero adds nothing to the breakdown and is
            ' skipped, so it never creates an empty rate row.
            totalDescuentos = baseImponible + importeDescuento
            If Not totalDescuentos = My.Resources.Idioma.D_Integer_0 Then
                ' Returns the row for this rate, appending one the first time the rate is seen.
                Dim ptrPerc As Integer = posicionTipoImpuesto(tipoImpuesto)
                Dim valImport As Double = My.Resources.Idioma.D_Double_0
                ' An empty cell in a row that was just created counts as the starting value, so
                ' each of the three columns accumulates across all details with the same rate.
                If gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.baseImponible).Value Is Nothing Then
                    valImport = My.Resources.Idioma.D_Double_0
                Else
                    valImport = gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.baseImponible).Value
                End If
                ' The baseImponible column accumulates the bruto amount, and the next two columns
                ' take the adjusted base and the sum.
                gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.baseImponible).Value = valImport + importeDescuento
                If gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.cuotaIvaDetalle).Value Is Nothing Then
                    valImport = My.Resources.Idioma.D_Double_0
                Else
                    valImport = gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.cuotaIvaDetalle).Value
                End If
                gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.cuotaIvaDetalle).Value = valImport + baseImponible
                If gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.CuotaTotal).Value Is Nothing Then
                    valImport = My.Resources.Idioma.D_Double_0
                Else
                    valImport = gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.CuotaTotal).Value
                End If
                gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.CuotaTotal).Value = valImport + totalDescuentos
                ' Writing the rate here lets later posicionTipoImpuesto calls match this row.
                gridImpuesto.Rows(ptrPerc).Cells(My.Resources.Idioma.Porcentaje).Value = tipoImpuesto
            End If
        Next
    End Sub
    ''' <summary>
    ''' Buscamos la posición en que está el tipo de impuesto,
    ''' si no existe la añadimos
    ''' </summary>
    ''' <param name="tipoImpuesto"></param>
    ''' <returns></returns>
    Private Function posicionTipoImpuesto(tipoImpuesto As Double) As Integer
        Dim posicion As Integer = My.Resources.Idioma.D_Integer_0
        Dim encontrado As Boolean = My.Resources.Idioma.D_Boolean_False
        Dim i As Integer = My.Resources.Idioma.D_Integer_0
        ' Linear search that stops at the first Porcentaje cell equal to the rate. The comparison
        ' is an exact Double equality, so rates that differ by any fraction get separate rows.
        Do While encontrado = My.Resources.Idioma.D_Boolean_False And i < gridImpuesto.Rows.Count
            If gridImpuesto.Rows(i).Cells(My.Resources.Idioma.Porcentaje).Value = tipoImpuesto Then
                encontrado = My.Resources.Idioma.D_Boolean_True
            Else
                i += My.Resources.Idioma.D_Integer_1
            End If
        Loop
        If encontrado = My.Resources.Idioma.D_Boolean_False Then
            ' An unmatched rate gets a new row, and its index is taken as Count - 1.
            Dim fila As Integer = gridImpuesto.Rows.Add()
            posicion = gridImpuesto.Rows.Count - My.Resources.Idioma.D_Integer_1
        Else
            posicion = i
        End If
        Return posicion
    End Function

    Private Sub gridDetalles_KeyPress(sender As Object, e As KeyPressEventArgs) Handles gridDetalles.KeyPress
        ' Only the Enter key (the CR character from resources) is handled; every other key passes
        ' through untouched.
        If e.KeyChar = Convert.ToChar(My.Resources.Idioma.D_Char_CR) Then
            If gridDetalles.CurrentCell.ColumnIndex = gridDetalles.Columns(My.Resources.Idioma.Codigo).Index Then
                Dim valor As Integer = My.Resources.Idioma.D_Integer_1
                ' Steps right past hidden cells. If no visible column follows, the current cell
                ' stays where it is, but focus is still returned to the grid.
                While gridDetalles.CurrentCell.ColumnIndex + valor < gridDetalles.ColumnCount AndAlso Not gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + valor).Visible
                    valor += My.Resources.Idioma.D_Integer_1
                End While
                If gridDetalles.CurrentCell.ColumnIndex + valor < gridDetalles.ColumnCount Then
                    gridDetalles.CurrentCell = gridDetalles.CurrentRow.Cells(gridDetalles.CurrentCell.ColumnIndex + valor)
                End If
                gridDetalles.Focus()
            Else
                ' Enter outside the code column acts like a click on cmdLibre, with no event args.
                cmdLibre_Click(cmdLibre, Nothing)
            End If
        End If
    End Sub

    Private Sub gridDetalles_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridDetalles.CellClick
        ' Clicks on the column header (row index -1) are ignored.
        If e.RowIndex > My.Resources.Idioma.D_Integer_Neg_1 Then
            If e.ColumnIndex = gridDetalles.Columns(My.Resources.Idioma.borrar).Index Then
                ' Half the difference between window width and client width is the border offset.
                ' The dialog is placed relative to the form's own position and the grid.
                Dim desX As Integer = (Me.Width - ClientSize.Width) / My.Resources.Idioma.D_Integer_2
                Dim ubicacion As Point = New Point(desX + gridDetalles.Left - My.Resources.Idioma.D_Integer_10, Me.Top + Panel3.Top + gridDetalles.Top + My.Resources.Idioma.D_Integer_80)
                Dim tamaño As Size = gridDetalles.Size
                TopMost = My.Resources.Idioma.frmOrdenTrabajo_TopMost2 <> 0
                Dim frmBorrarFila As New frmEliminarDetalle(ubicacion, tamaño, rutaPlantillas)
                ' The row is removed only on OK. Removing it changes the totals, so they and the
                ' button states are recalculated straight away.
                If frmBorrarFila.ShowDialog() = DialogResult.OK Then
                    gridDetalles.Rows.RemoveAt(e.RowIndex)
                    calculaPendiente()
                    calculaBotones(My.Resources.Idioma.frmOrdenTrabajo_EstadoInicial <> 0)
                End If
                frmBorrarFila.Dispose()
            ElseIf e.ColumnIndex = gridDetalles.Columns(My.Resources.Idioma.Empleado).Index Then
                Dim desX As Integer = (Me.Width - ClientSize.Width) / My.Resources.Idioma.D_Integer_2
                Dim Ubicacion As Point = New Point(desX + gridDetalles.Left - My.Resources.Idioma.D_Integer_40, Me.Top + Panel3.Top + gridDetalles.Top + My.Resources.Idioma.D_Integer_80)
                Dim Tamaño As Size = gridDetalles.Size
                TopMost = My.Resources.Idioma.frmOrdenTrabajo_TopMost3 <> 0
                Dim frmEmple As New frmEmpleados(bd, util, Tamaño, Ubicacion)
                If frmEmple.ShowDialog() = DialogResult.OK Then
                    Dim empleado As Principal.Empleado = frmEmple.Valor
                    ' The empty check is compared with a resource flag, not tested on its own.
                    If IsNothing(empleado) = My.Resources.Idioma.frmOrdenTrabajo_ElvalorEmpleado Then
                        Dim empl As String = empleado.nombre
                        ' The display text is the first name plus the first letter of the surname
                        ' and a resource suffix. An empty surname leaves just the first name,
                        ' which also keeps Substring from failing.
                        If empleado.apellidos.Length > My.Resources.Idioma.D_Integer_0 Then empl = empl + My.Resources.Idioma.frmOrdenTrabajo_espacio + empleado.apellidos.Substring(My.Resources.Idioma.D_Integer_0, My.Resources.Idioma.D_Integer_1) + My.Resources.Idioma.frmOrdenTrabajo_punto
                        gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Empleado).Value = empl
                        ' Value holds the display text and Tag holds the employee code, so code
                        ' that needs the employee should read the Tag.
                        gridDetalles.Rows(e.RowIndex).Cells(My.Resources.Idioma.Empleado).Tag = empleado.codigo
                    End If
                End If
                frmEmple.Dispose()
            End If
        End If
    End Sub
End Class
