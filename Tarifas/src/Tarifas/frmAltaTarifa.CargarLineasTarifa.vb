' Fills the tariff form with one stored tariff, chosen by _tariffId. The tariff's name and
' validity dates go into labels. Every line attached to it goes into gridSeleccionados, read in
' turn from six link tables (customer types, articles, packs, services, vision items and other
' items) and appended to the same grid in that order. Each row shows the one price column that
' applies, and the kind of that price is tracked in _tipoPrecio. Once every section is loaded, the
' last value of _tipoPrecio decides which controls and header text the form shows. _tariffId is
' read but never set here, so it must already hold the wanted tariff when the method runs.
Imports Reports

Namespace Tarifas
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Calling this again rebuilds the grid from scratch instead of stacking rows, but the header
    ''' labels and the controls changed at the end are only ever overwritten, never reset.
    ''' </summary>
    Private Sub LoadTariffRows()
        Dim DatosTarifa As OleDb.OleDbDataReader
        ' The tariff id is joined straight into the SQL text, as in every query below, and only
        ' the first returned record is read.
        DatosTarifa = GridLoader.Database.ConsultaBD("SELECT nombre, desde, hasta FROM tarifa WHERE id = " & _tariffId)
        ' If no tariff has this id, Read returns False and the three labels keep whatever text
        ' they already had, while the grid is still cleared and reloaded below.
        If DatosTarifa.Read Then
            lblNomTarifa.Text = DatosTarifa("nombre")
            ' The "dd/MM/yyyy" pattern gives a two-digit day and month and a four-digit year,
            ' separated by slashes, with any time part dropped.
            lblDesde.Text = Format(DatosTarifa("desde"), "dd/MM/yyyy")
            lblHasta.Text = Format(DatosTarifa("hasta"), "dd/MM/yyyy")
        End If

        ' Clearing first is what keeps the six appending loops below from adding to rows left over
        ' from an earlier load.
        gridSeleccionados.Rows.Clear()
        ' The join to cliente supplies the display name, and the records come out grouped by
        ' customer type id. The first selected id is the tarifalocal line's own id.
        Dim Con As String = "SELECT tarifalocal.id, tarifalocal.id_tipocliente, nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocal, cliente WHERE tarifalocal.id_tipocliente=cliente.id AND tarifalocal.id_tarifa=" & _tariffId & " ORDER BY id_tipocliente"
        DatosTarifa = GridLoader.Database.ConsultaBD(Con)
        ' This is a loop, so every customer-type line gets its own grid row. The same holds
        ' for the article section below.
        While DatosTarifa.Read


            ' Each record appends one empty row at the end of the grid. With three customer-type
            ' records, rows 0 to 2 are filled here and the article loop starts adding at index 3.
            gridSeleccionados.Rows.Add()

            ' RowCount - 1 is the index of the row just added, so the cells below are written by
            ' column name into that new row.
            Dim fila As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            ' DgTipoIDTL receives the id of the link record itself, not the id of the customer
            ' type, article or other item it points to.
            fila.Cells("DgTipoIDTL").Value = DatosTarifa("id")
            ' DgTipoCliente holds the display name in every section, so article, pack, service,
            ' vision and other rows also put their name in this column.
            fila.Cells("DgTipoCliente").Value = DatosTarifa("nombre")
            ' The price columns are checked in a fixed order, and the first positive one wins. For
            ' example, if precio_especacional is 0 and precio_especseguros is 12.5, the row shows
            ' 12.5 and _tipoPrecio becomes 1. If none is positive, DgPrecio stays empty and
            ' _tipoPrecio keeps its earlier value.
            If DatosTarifa("precio_especacional") > 0 Then
                ' _tipoPrecio is overwritten on every row that has a positive price. The value
                ' used at the end comes from the last such row, across all sections.
                _tipoPrecio = 0
                fila.Cells("DgPrecio").Value = DatosTarifa("precio_especacional")
            ElseIf DatosTarifa("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila.Cells("DgPrecio").Value = DatosTarifa("precio_especseguros")
            ElseIf DatosTarifa("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila.Cells("DgPrecio").Value = DatosTarifa("precio_especorganismos")
            End If
            ' Cost, cost with IVA, unit profit and margin are copied exactly as stored, and
            ' nothing is recalculated here.
            fila.Cells("DgCoste").Value = DatosTarifa("coste")
            fila.Cells("DgCosteIVA").Value = DatosTarifa("coste_iva")
            fila.Cells("DgGananciaUnit").Value = DatosTarifa("ganancia_real")
            fila.Cells("DgMargen").Value = DatosTarifa("margen")
        End While
        ' Article lines take their name from articulo and are ordered by the article's price,
        ' ascending, so they follow all the customer-type rows.
        Dim Con2 As String = "SELECT tarifalocalarticulo.id, tarifalocalarticulo.id_articulo, articulo.nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocalarticulo, articulo WHERE tarifalocalarticulo.id_articulo=articulo.id AND tarifalocalarticulo.id_tarifa=" & _tariffId & " ORDER BY articulo.precio"
        Dim DatosTarifa2 As OleDb.OleDbDataReader
        DatosTarifa2 = GridLoader.Database.ConsultaBD(Con2)
        ' This loop and the four after it fill each row exactly as the customer-type loop does,
        ' with the same price priority and the same cells, so a change to the cell mapping has to
        ' be repeated in all six loops.
        While DatosTarifa2.Read

            gridSeleccionados.Rows.Add()

            Dim fila2 As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            fila2.Cells("DgTipoIDTL").Value = DatosTarifa2("id")
            fila2.Cells("DgTipoCliente").Value = DatosTarifa2("nombre")
            If DatosTarifa2("precio_especacional") > 0 Then
                _tipoPrecio = 0
                fila2.Cells("DgPrecio").Value = DatosTarifa2("precio_especacional")
            ElseIf DatosTarifa2("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila2.Cells("DgPrecio").Value = DatosTarifa2("precio_especseguros")
            ElseIf DatosTarifa2("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila2.Cells("DgPrecio").Value = DatosTarifa2("precio_especorganismos")
            End If
            fila2.Cells("DgCoste").Value = DatosTarifa2("coste")
            fila2.Cells("DgCosteIVA").Value = DatosTarifa2("coste_iva")
            fila2.Cells("DgGananciaUnit").Value = DatosTarifa2("ganancia_real")
            fila2.Cells("DgMargen").Value = DatosTarifa2("margen")
        End While

        ' Pack lines come from tarifalocalpack joined to pack, ordered by pack price, and are
        ' appended after every article row.
        Dim Con3 As String = "SELECT tarifalocalpack.id, tarifalocalpack.id_pack, pack.nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocalpack, pack WHERE tarifalocalpack.id_pack=pack.id AND tarifalocalpack.id_tarifa=" & _tariffId & " ORDER BY pack.precio"
        Dim DatosTarifa3 As OleDb.OleDbDataReader
        DatosTarifa3 = GridLoader.Database.ConsultaBD(Con3)
        While DatosTarifa3.Read


            gridSeleccionados.Rows.Add()

            Dim fila3 As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            fila3.Cells("DgTipoIDTL").Value = DatosTarifa3("id")
            fila3.Cells("DgTipoCliente").Value = DatosTarifa3("nombre")
            If DatosTarifa3("precio_especacional") > 0 Then
                _tipoPrecio = 0
                fila3.Cells("DgPrecio").Value = DatosTarifa3("precio_especacional")
            ElseIf DatosTarifa3("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila3.Cells("DgPrecio").Value = DatosTarifa3("precio_especseguros")
            ElseIf DatosTarifa3("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila3.Cells("DgPrecio").Value = DatosTarifa3("precio_especorganismos")
            End If
            fila3.Cells("DgCoste").Value = DatosTarifa3("coste")
            fila3.Cells("DgCosteIVA").Value = DatosTarifa3("coste_iva")
            fila3.Cells("DgGananciaUnit").Value = DatosTarifa3("ganancia_real")
            fila3.Cells("DgMargen").Value = DatosTarifa3("margen")
        End While

        ' Service lines, joined to servicio and ordered by its price, come after the packs.
        Dim Con4 As String = "SELECT tarifalocalservicio.id, tarifalocalservicio.id_servicio, servicio.nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocalservicio, servicio WHERE tarifalocalservicio.id_servicio=servicio.id AND tarifalocalservicio.id_tarifa=" & _tariffId & " ORDER BY servicio.precio"
        Dim DatosTarifa4 As OleDb.OleDbDataReader
        DatosTarifa4 = GridLoader.Database.ConsultaBD(Con4)
        While DatosTarifa4.Read

            gridSeleccionados.Rows.Add()

            Dim fila4 As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            fila4.Cells("DgTipoIDTL").Value = DatosTarifa4("id")
            fila4.Cells("DgTipoCliente").Value = DatosTarifa4("nombre")
            If DatosTarifa4("precio_especacional") > 0 Then
                _tipoPrecio = 0
                fila4.Cells("DgPrecio").Value = DatosTarifa4("precio_especacional")
            ElseIf DatosTarifa4("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila4.Cells("DgPrecio").Value = DatosTarifa4("precio_especseguros")
            ElseIf DatosTarifa4("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila4.Cells("DgPrecio").Value = DatosTarifa4("precio_especorganismos")
            End If
            fila4.Cells("DgCoste").Value = DatosTarifa4("coste")
            fila4.Cells("DgCosteIVA").Value = DatosTarifa4("coste_iva")
            fila4.Cells("DgGananciaUnit").Value = DatosTarifa4("ganancia_real")
            fila4.Cells("DgMargen").Value = DatosTarifa4("margen")
        End While

        ' Vision lines join id_vision to the articulo table rather than to a table of their own,
        ' so both their names and their price order come from articulo.
        Dim Con5 As String = "SELECT tarifalocalvision.id, tarifalocalvision.id_vision, articulo.nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocalvision, articulo WHERE tarifalocalvision.id_vision=articulo.id AND tarifalocalvision.id_tarifa=" & _tariffId & " ORDER BY articulo.precio"
        Dim DatosTarifa5 As OleDb.OleDbDataReader
        DatosTarifa5 = GridLoader.Database.ConsultaBD(Con5)
        While DatosTarifa5.Read

            gridSeleccionados.Rows.Add()

            Dim fila5 As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            fila5.Cells("DgTipoIDTL").Value = DatosTarifa5("id")
            fila5.Cells("DgTipoCliente").Value = DatosTarifa5("nombre")
            If DatosTarifa5("precio_especacional") > 0 Then
                _tipoPrecio = 0
                fila5.Cells("DgPrecio").Value = DatosTarifa5("precio_especacional")
            ElseIf DatosTarifa5("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila5.Cells("DgPrecio").Value = DatosTarifa5("precio_especseguros")
            ElseIf DatosTarifa5("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila5.Cells("DgPrecio").Value = DatosTarifa5("precio_especorganismos")
            End If
            fila5.Cells("DgCoste").Value = DatosTarifa5("coste")
            fila5.Cells("DgCosteIVA").Value = DatosTarifa5("coste_iva")
            fila5.Cells("DgGananciaUnit").Value = DatosTarifa5("ganancia_real")
            fila5.Cells("DgMargen").Value = DatosTarifa5("margen")
        End While

        ' Lines from tarifalocalotro, joined to otro and ordered by its price, are the last rows
        ' added. A positive price here is the last chance to change _tipoPrecio before the Select
        ' Case.
        Dim Con6 As String = "SELECT tarifalocalotro.id, tarifalocalotro.id_otro, otro.nombre, precio_especacional, precio_especseguros, precio_especorganismos, coste, coste_iva, ganancia_real, margen FROM tarifalocalotro, otro WHERE tarifalocalotro.id_otro=otro.id AND tarifalocalotro.id_tarifa=" & _tariffId & " ORDER BY otro.precio"
        Dim DatosTarifa6 As OleDb.OleDbDataReader
        DatosTarifa6 = GridLoader.Database.ConsultaBD(Con6)
        While DatosTarifa6.Read

            gridSeleccionados.Rows.Add()

            Dim fila6 As DataGridViewRow = gridSeleccionados.Rows(gridSeleccionados.RowCount - 1)

            fila6.Cells("DgTipoIDTL").Value = DatosTarifa6("id")
            fila6.Cells("DgTipoCliente").Value = DatosTarifa6("nombre")
            If DatosTarifa6("precio_especacional") > 0 Then
                _tipoPrecio = 0
                fila6.Cells("DgPrecio").Value = DatosTarifa6("precio_especacional")
            ElseIf DatosTarifa6("precio_especseguros") > 0 Then
                _tipoPrecio = 1
                fila6.Cells("DgPrecio").Value = DatosTarifa6("precio_especseguros")
            ElseIf DatosTarifa6("precio_especorganismos") > 0 Then
                _tipoPrecio = 2
                fila6.Cells("DgPrecio").Value = DatosTarifa6("precio_especorganismos")
            End If
            fila6.Cells("DgCoste").Value = DatosTarifa6("coste")
            fila6.Cells("DgCosteIVA").Value = DatosTarifa6("coste_iva")
            fila6.Cells("DgGananciaUnit").Value = DatosTarifa6("ganancia_real")
            fila6.Cells("DgMargen").Value = DatosTarifa6("margen")
        End While

        ' Only types 0 and 1 change the screen. When _tipoPrecio is 2, the labels and the
        ' DgPrecio header are left as they were.
        Select Case _tipoPrecio
            ' For example, if a customer-type row sets _tipoPrecio to 1 and a later pack row sets
            ' it to 0, the final value is 0 and the header reads PVP, even though some rows show
            ' the seguros price. If no row in any section has a positive price, the value
            ' _tipoPrecio held before the call decides.
            Case 0
                ' Nothing in this method makes cmdSeleccionarTodos visible again, so once a type-0
                ' tariff has been loaded it stays hidden for later loads too.
                cmdSeleccionarTodos.Visible = False
                Label16.Text = "PVP"
                gridSeleccionados.Columns("DgPrecio").HeaderText = "PVP"
            ' Type 1 hides lblPcent and lblPCentInd and renames the price column. Label16 and
            ' cmdSeleccionarTodos are not touched, so they keep whatever state an earlier load
            ' left.
            Case 1
                lblPcent.Visible = False
                lblPCentInd.Visible = False
                gridSeleccionados.Columns("DgPrecio").HeaderText = "Empresa"
        End Select
    End Sub
End Class
End Namespace
