' Saves the current sales document and recomputes its totals on the form. guardarDocumento turns
' opcionGuardar into a limit name and checks the item limit and the sale date. It then runs the
' save checks and opens frmAccionesGuardar with the connection, the document ids and values from
' DataGridView1. sumarTotalGrid adds up the gridDetalles rows into gridTotales and copies the
' grand total into DataGridView1. It then rebuilds gridImpuesto with one row per tax percentage,
' which calcularFilaImpuesto finds or creates.
Partial Public Class frmOrdenTrabajoDistribucion
    Inherits System.Windows.Forms.Form

    Private DatosConexion As ConexionBD.ConexionBD
    Private Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Holds the document type; guardarDocumento compares it against "Factura", "Ticket",
    ''' "Presupuesto" and "Pedido".
    ''' </summary>
    Private opcionGuardar As String
    Friend IdPedido As Long
    Dim IdFactura As Long
    ''' <summary>
    ''' When True, sumarTotalGrid takes column 14 out of the column 8 amount of each detail row.
    ''' </summary>
    Private PrecioConIva As Boolean

    'Funcion privada que separa en 2 botones el guardar factura y guardar presupuesto
    Private Sub guardarDocumento(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TopMost = True

        ' Stays empty when opcionGuardar matches none of the four names, and is passed on as it
        ' is.
        Dim limite As String = ""

        If Me.opcionGuardar = "Factura" Then
            limite = "Factura"
        ElseIf Me.opcionGuardar = "Ticket" Then
            limite = "Ticket"
        ElseIf Me.opcionGuardar = "Presupuesto" Then
            limite = "Presupuesto"
        ElseIf Me.opcionGuardar = "Pedido" Then
            limite = "Pedido"
        End If

        ' When this check returns False the method ends with no dialog and no message.
        If Utilidades.ComprobarLimiteItems(limite, dtpFecha.Value) = True Then

            Dim fechaCorrecta As Boolean = Principal.ComprobarFechaVenta(dtpFecha.Value, True)

            If fechaCorrecta Then
                ' ComprobarContrasena, controllimiteFactura and cancelarAntiguo run in that order,
                ' and only when claveGuardar returns True; the save dialog below opens either way.
                Dim continuar As Boolean = claveGuardar()
                If continuar Then
                    Dim contrasena As Boolean = ComprobarContrasena()
                    controllimiteFactura()
                    cancelarAntiguo()
                End If

                Me.TopMost = True
                Dim maximo As Boolean = False

                ' Reads row 0 of DataGridView1, so that grid must already have a row when saving.
                Dim frmDialog As New frmAccionesGuardar(DatosConexion, Utilidades, opcionGuardar, IdFactura, IdPedido, DataGridView1.Rows(0).Cells(1).Value, lblEmail.Text, Principal.NumeroFacturaUnica, maximo, False, 0, 0, False)

                Dim result As DialogResult = frmDialog.ShowDialog()
                ' On OK the dialog is only disposed. Any other result disposes the dialog, reloads the
                ' configuration and sets this form's DialogResult to Cancel, which closes it when
                ' it is shown modally.
                If result = Windows.Forms.DialogResult.OK Then
                    frmDialog.Dispose()
                Else
                    frmDialog.Dispose()
                    cargarConfiguracion(True)

                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

                End If
            Else
                ' Reached when the sale date check fails; the warning is built from the same limit
                ' name.
                Me.TopMost = True

                Dim frmDialog As New Avisos.frmAvisoLimite(limite)
                Dim result As DialogResult = frmDialog.ShowDialog()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Returns True when the Facturas query returns at least one row for IdFactura; the reader is
    ''' closed before returning.
    ''' </summary>
    Function existeFactura() As Boolean
        Dim existe As Boolean = False
        Dim consultaSQL As String = "SELECT * FROM Facturas WHERE IdFactura=" & IdFactura
        Dim reader As DataTableReader
        reader = DatosConexion.ConsultaBD_DataTableReader(consultaSQL)
        If reader.Read Then
            existe = True
        End If
        reader.Close()
        Return existe


    End Function
    'Si modifico un combo de busqueda en el grid actualizo el resto
    Private Sub gridDetalles_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        ' Replaces an empty column 1 with 0. In both branches the cell's Tag then keeps the
        ' current value before the configuration is reloaded.
        If IsNothing(gridDetalles.Rows(e.RowIndex).Cells(1).Value) Then
            gridDetalles.Rows(e.RowIndex).Cells(1).Value = 0
            gridDetalles.Rows(e.RowIndex).Cells(1).Tag = gridDetalles.Rows(e.RowIndex).Cells(1).Value
        Else
            gridDetalles.Rows(e.RowIndex).Cells(1).Tag = gridDetalles.Rows(e.RowIndex).Cells(1).Value
        End If
        cargarConfiguracion(True)
    End Sub

    'Funcion que actualiza en la grid los totales e impuestos
    Private Sub sumarTotalGrid()
        Me.TopMost = True
        Dim SumaTotal As Double = 0
        Dim SumaBase As Double = 0
        Dim SumaImpuestos As Double = 0
        Dim suplido As Double = 0
        Dim irpf As Double = 0
        Dim sumareq As Double = 0

        ' First pass: column 14 goes to suplido, 12 to taxes, 11 to base and 8 to the total. With
        ' PrecioConIva, column 14 is taken out of the total here because the grand total below
        ' adds suplido back.
        For Each row As DataGridViewRow In gridDetalles.Rows
            suplido = suplido + row.Cells(14).Value
            SumaImpuestos = SumaImpuestos + row.Cells(12).Value

            If Me.PrecioConIva = False Then
                SumaTotal = SumaTotal + row.Cells(8).Value
            Else
                SumaTotal = SumaTotal + (row.Cells(8).Value - row.Cells(14).Value)
            End If

            SumaBase = SumaBase + row.Cells(11).Value

        Next

        ' Only suplido is rounded to 2 places, and cell 5 stores it as a number rather than
        ' formatted text.
        suplido = Math.Round(suplido, 2, MidpointRounding.AwayFromZero)

        gridTotales.Rows(0).Cells(4).Value = FormatNumber(SumaImpuestos, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        gridTotales.Rows(0).Cells(2).Value = FormatNumber(SumaBase, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        gridTotales.Rows(0).Cells(3).Value = FormatNumber(SumaTotal, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)


        gridTotales.Rows(0).Cells(5).Value = suplido

        ' IRPF is shown negated in cell 10 and subtracted from the grand total, while the
        ' equivalence surcharge is added.
        irpf = Math.Round(calculoIRPF(), 2, MidpointRounding.AwayFromZero)
        lblValIRPF.Text = FormatNumber(irpf, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        sumareq = Math.Round(TotalRecargoEquivalencia(), 2, MidpointRounding.AwayFromZero)
        lblValREquiv.Text = FormatNumber(sumareq, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        gridTotales.Rows(0).Cells(10).Value = FormatNumber(-irpf, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        gridTotales.Rows(0).Cells(7).Value = FormatNumber(sumareq, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        ' Grand total = total - IRPF + surcharge + suplido; for example 100 - 15 + 5.2 + 10 gives
        ' 100.20. DataGridView1 receives the formatted text.
        gridTotales.Rows(0).Cells(6).Value = FormatNumber(SumaTotal - irpf + sumareq + suplido, Principal.NUM_DECIMALES_MOSTRAR, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        DataGridView1.Rows(0).Cells(2).Value = gridTotales.Rows(0).Cells(6).Value

        ' The tax breakdown is rebuilt from empty on every call, so repeated calls do not keep
        ' adding to old rows.
        gridImpuesto.Rows.Clear()

        Dim porcentaje As Double = 0
        Dim base As Double = 0
        SumaTotal = 0
        Dim BaseTipo As Double = 0
        Dim posGrid As Integer
        ' Second pass: SumaTotal is reused as the line amount, and base holds column 14. Rows
        ' where amount plus column 14 equals zero are skipped. Cells 4, 5 and 6 add up column 14,
        ' the amount and their sum, and an empty cell counts as 0. For example, rows at 21 with
        ' amounts 50 and 30 and column 14 values of 0 and 10 give 10, 80 and 90.
        For Each row As DataGridViewRow In gridDetalles.Rows
            SumaTotal = row.Cells(8).Value
            porcentaje = row.Cells(9).Value
            base = row.Cells(14).Value
            If PrecioConIva = True Then
                SumaTotal = SumaTotal - base
            End If

            BaseTipo = SumaTotal + base
            If BaseTipo <> 0 Then
                posGrid = calcularFilaImpuesto(porcentaje)
                Dim impTotal As Double = 0
                If gridImpuesto.Rows(posGrid).Cells(4).Value Is Nothing = True Then
                    impTotal = 0
                Else
                    impTotal = gridImpuesto.Rows(posGrid).Cells(4).Value
                End If
                gridImpuesto.Rows(posGrid).Cells(4).Value = impTotal + base
                If gridImpuesto.Rows(posGrid).Cells(5).Value Is Nothing = True Then
                    impTotal = 0
                Else
                    impTotal = gridImpuesto.Rows(posGrid).Cells(5).Value
                End If
                gridImpuesto.Rows(posGrid).Cells(5).Value = impTotal + SumaTotal


                If gridImpuesto.Rows(posGrid).Cells(6).Value Is Nothing = True Then
                    impTotal = 0
                Else
                    impTotal = gridImpuesto.Rows(posGrid).Cells(6).Value
                End If
                gridImpuesto.Rows(posGrid).Cells(6).Value = impTotal + BaseTipo

                ' Stores the percentage in column 3, which calcularFilaImpuesto matches on for
                ' later rows.
                gridImpuesto.Rows(posGrid).Cells(3).Value = porcentaje ' nuevo campo

            End If

        Next


    End Sub
    ''' <summary>
    ''' Searches gridImpuesto column 3 in order and returns the first row equal to iva. If none
    ''' matches, it appends a row and returns its index, and that row stays without a percentage
    ''' until the caller sets one.
    ''' </summary>
    Private Function calcularFilaImpuesto(ByVal iva As Double) As Integer
        Dim posGrid As Integer = 0
        Dim encontrado As Boolean = False
        Dim index As Integer = 0

        While encontrado = False And index < gridImpuesto.Rows.Count

            If gridImpuesto.Rows(index).Cells(3).Value = iva Then
                encontrado = True
            Else
                index += 1
            End If
        End While

        If encontrado = True Then
            Return index
        Else
            posGrid = gridImpuesto.Rows.Add()
            Return gridImpuesto.Rows.Count - 1
        End If
    End Function



End Class
