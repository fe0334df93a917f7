' Sets string comparisons to case-insensitive, so the tipo_documento checks below match regardless
' of letter case. When the form loads, it checks the item limit and the sale date and, if the
' document has lines, opens the save-actions dialog; if a customer is already on the invoice, it
' first calls InBorrarFactura and DeshacerEstadosFactura. AgruparPrecio reads every row of
' gridDetalles, fills gridTotales and the IRPF and surcharge labels, and copies the grand total
' into the payment grid. It then rebuilds gridImpuesto with one row per tax rate, and
' agrupacionImp finds or creates each rate's row.
Option Compare Text

Imports ConexionBD
Imports Utilidades
Imports Claves
Imports PermisosEmpleado
Imports PanelTactil
Imports Redimensionar
Imports System.Data.SqlClient


Partial Public Class frmRecogida
    Inherits Form

    Private conn As ConexionBD.ConexionBD
    Private util As Utilidades1
    Private tipo_documento As String
    Friend numFactura As Long
    Private idFactura As Long
    Private estadoiva As Boolean
    Private posicion As Integer


    Private Sub frmPresupuesto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TopMost = True

        Dim aviso As String = ""
        If tipo_documento = "Presupuesto" Then
            aviso = MSG0321
        ElseIf tipo_documento = "Factura" Then
            aviso = MSG0322
        ElseIf tipo_documento = "Presupuesto_Servicio" Then
            aviso = MSG0333
        ElseIf tipo_documento = "Servicio" Then
            aviso = MSG0334
        End If


        ' The whole load flow runs only when ComprobarLimiteItems returns True; otherwise the
        ' handler does nothing more.
        If util.ComprobarLimiteItems(aviso, dtpFecha.Value) Then

            Dim de As Boolean = Principal.ComprobarFechaVenta(dtpFecha.Value, True)

            If de Then
                ' If posicion is not greater than zero, the document counts as empty and only the
                ' MSG0124 error is shown.
                If posicion > 0 Then

                    Dim clientes As Boolean = ExisteClienteEnFactura()
                    If clientes = True Then
                        Dim cb As Boolean = InBorrarFactura()
                        DeshacerEstadosFactura()
                    End If

                    ' TopMost is cleared first so the modal save dialog is not hidden behind this
                    ' form.
                    Me.TopMost = False
                    Dim guardado As Boolean = False

                    Dim frmG = New frmAccionesGuardar(conn, util, tipo_documento, idFactura, numFactura, 0, lblEmail.Text, EmpleadoRecogida, False, False, 0, 0, False)
                    ' On Cancel the dialog is disposed and this form stays open with no
                    ' DialogResult set; any other result refreshes via EditorClick and closes this
                    ' form with OK.
                    If frmG.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        frmG.Dispose()

                    Else
                        frmG.Dispose()
                        Call EditorClick(True)
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If
                Else
                    MsgBox(MSG0124, MsgBoxStyle.Critical, TITULO0122)
                End If
            Else
                ' A failed date check shows the limit notice built from the same aviso text chosen
                ' above.
                Me.TopMost = False
                Dim fr As New Avisos.frmAvisoLimite(aviso)
                fr.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the MSG0246 query for idFactura yields at least one row; the reader is
    ''' closed before returning.
    ''' </summary>
    Public Function existeFactura() As Boolean
        Dim existe As Boolean = False
        Dim sql As String = MSG0246 & idFactura
        Dim reader As DataTableReader = conn.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            existe = True
        End If
        reader.Close()

        Return existe
    End Function

    Private Sub gridDetalles_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridDetalles.CellContentClick
        ' The clicked cell's current value is kept in its Tag before EditorClick runs.
        gridDetalles.Rows(e.RowIndex).Cells(COL_0323).Tag = gridDetalles.Rows(e.RowIndex).Cells(COL_0323).Value
        Call EditorClick(True)
    End Sub


    Private Sub AgruparPrecio()

        Me.TopMost = True
        Dim TotalDtosCent As Double = 0
        Dim detalles As Double = 0
        Dim TotalSinDtos As Double = 0
        Dim TotalIva As Double = 0
        Dim TrabajoIRPF As Double = 0
        Dim trabajoRecargoEq As Double = 0

        For Each row As DataGridViewRow In gridDetalles.Rows

            TotalIva = TotalIva + row.Cells(COL_0321).Value
            TotalSinDtos = TotalSinDtos + row.Cells(COL_0324).Value

            ' When estadoiva is True, COL_0325 is treated as including tax, so the tax in COL_0321
            ' is taken off: 121 and 21 add 100 to TotalDtosCent.
            If estadoiva = False Then
                TotalDtosCent = TotalDtosCent + row.Cells(COL_0325).Value
            Else
                TotalDtosCent = TotalDtosCent + (row.Cells(COL_0325).Value - row.Cells(COL_0321).Value)
            End If

            detalles = detalles + row.Cells(COL_0326).Value

        Next

        ' Only the tax total is rounded here; the other totals are rounded only for display by
        ' FormatNumber.
        TotalIva = Math.Round(TotalIva, 2, MidpointRounding.AwayFromZero)
        gridTotales.Rows(0).Cells(COL_0801).Value = FormatNumber(TotalSinDtos, Principal.DosLugares) 'totalsindtos se corresponde con el total de tarifa
        gridTotales.Rows(2).Cells(COL_0327).Value = FormatNumber(detalles, Principal.DosLugares)
        gridTotales.Rows(4).Cells(COL_0317).Value = FormatNumber(TotalDtosCent, Principal.DosLugares)
        gridTotales.Rows(5).Cells(COL_0328).Value = TotalIva

        TrabajoIRPF = Math.Round(IRPFTotal(), 2, MidpointRounding.AwayFromZero)
        lblValIRPF.Text = FormatNumber(TrabajoIRPF, Principal.DosLugares)

        trabajoRecargoEq = Math.Round(RecargoEquivalenciaTotal(), 2, MidpointRounding.AwayFromZero)

        lblValREquiv.Text = FormatNumber(trabajoRecargoEq, Principal.DosLugares)
        ' IRPF is shown negated because it is withheld from the total.
        gridTotales.Rows(1).Cells(COL_0329).Value = FormatNumber((-TrabajoIRPF), Principal.DosLugares)
        gridTotales.Rows(3).Cells(COL_0330).Value = FormatNumber(trabajoRecargoEq, Principal.DosLugares)

        ' Grand total = net − IRPF + surcharge + tax, for example 100 − 15 + 5.20 + 21 = 111.20.
        gridTotales.Rows(6).Cells(COL_0331).Value = FormatNumber((TotalDtosCent - TrabajoIRPF + trabajoRecargoEq + TotalIva), Principal.DosLugares)
        ' The formatted grand-total string, not a number, goes into column 3 of the payment grid.
        DataGridView1.Rows(0).Cells(3).Value = gridTotales.Rows(6).Cells(COL_0331).Value 'cogemos el pagado

        '-----------------------------------------------------------
        '             Insertamos los impuestos en la tabla
        '-----------------------------------------------------------


        gridImpuesto.Rows.Clear()

        '--------------------------------------------------
        '         Agrupamos el precio
        '--------------------------------------------------
        Dim impto As Double = 0
        Dim cuota As Double = 0
        Dim base_imp As Double = 0
        Dim cuota_tipo_impositivo As Double = 0
        Dim contador As Integer

        For Each row As DataGridViewRow In gridDetalles.Rows

            base_imp = row.Cells(COL_0325).Value
            impto = row.Cells(COL_0160).Value
            cuota = row.Cells(COL_0321).Value
            ' The base is made tax-exclusive the same way as in the first loop, so each rate's
            ' rows use the same net figures as the totals.
            If estadoiva Then base_imp -= cuota

            cuota_tipo_impositivo = base_imp + cuota


            ' Lines whose base plus tax is zero are skipped, so they never create a rate row.
            If cuota_tipo_impositivo <> 0 Then


                contador = agrupacionImp(impto)

                Dim grup As Double = 0
                ' A newly added rate row has empty cells, which are read as zero before adding.
                If (gridImpuesto.Rows(contador).Cells(COL_BASE_IMP).Value Is Nothing) = False Then
                    grup = gridImpuesto.Rows(contador).Cells(COL_BASE_IMP).Value
                Else
                    grup = 0
                End If
                gridImpuesto.Rows(contador).Cells(COL_BASE_IMP).Value = grup + cuota


                If (gridImpuesto.Rows(contador).Cells(COL_IMP_BASEIMP).Value Is Nothing) = False Then
                    grup = gridImpuesto.Rows(contador).Cells(COL_IMP_BASEIMP).Value
                Else
                    grup = 0
                End If
                gridImpuesto.Rows(contador).Cells(COL_IMP_BASEIMP).Value = grup + base_imp


                If (gridImpuesto.Rows(contador).Cells(COL_TOTAL_IMP).Value Is Nothing) = False Then
                    grup = gridImpuesto.Rows(contador).Cells(COL_TOTAL_IMP).Value
                Else
                    grup = 0
                End If
                gridImpuesto.Rows(contador).Cells(COL_TOTAL_IMP).Value = grup + cuota_tipo_impositivo
                ' The rate is written only after the sums, so a row just added by agrupacionImp
                ' gets its rate now and later lines find it.
                gridImpuesto.Rows(contador).Cells(COL_0332).Value = impto

            End If


        Next

    End Sub

    ''' <summary>
    ''' Does a linear search of gridImpuesto for a row whose COL_0332 equals dato1 and returns its
    ''' index; if there is none, it appends a blank row and returns the last index. For rates 21,
    ''' 10, 21 it returns 0, 1 and then 0 again.
    ''' </summary>
    Private Function agrupacionImp(ByVal dato1 As Double) As Integer

        Dim contador As Integer = 0
        Dim encontrado As Boolean = False
        Dim filasgrid As Integer = 0
        While encontrado = False And filasgrid < gridImpuesto.Rows.Count

            If gridImpuesto.Rows(filasgrid).Cells(COL_0332).Value = dato1 Then
                encontrado = True
            Else
                filasgrid += 1
            End If

        End While
        If encontrado = False Then
            Dim filegrid As Integer = gridImpuesto.Rows.Add
            contador = gridImpuesto.Rows.Count - 1
        Else
            contador = filasgrid
        End If

        Return contador

    End Function


End Class
