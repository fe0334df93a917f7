' Handles the movement view of the form, where each movement button can add at most one tab-like
' child button under the top row and load that movement's rows into the stock grid. A click on a
' movement button goes to CrearYColocarBoton, which places the child button, records it in
' ActiveButtons and calls FillStockGrid with the parent's colour and a movement type. Clicking a
' child button removes only that button. The reset button disposes all child buttons, empties the
' grid and clears the product filter. ActiveButtons is shared state, and ContainsButtonNamed reads
' it to stop duplicates.
Imports System.Data.OleDb
Imports PermisosEmpleado.clsPermisos
Imports System.Drawing.Printing
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades
Imports Utilidades.Comunes
Imports Listados.Informes
Imports Pedidos
Imports VentasClase
Imports Stock.Inventarios
Imports Comprobaciones.Comprobar
Imports Utilidades.EncriptacionMD5
Imports Avisos.Avisos
Imports Listados.CrearExcel
Imports Globals

Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

#Region "Declaraciones de Variables"

#End Region

#Region "Procedimientos y Funciones"

    ''' <summary>
    ''' Reads the first configuration row; a null column falls back to the default decimal count or
    ''' to a blank label, and when no row comes back the fields keep their earlier values.
    ''' </summary>
    Sub CargarDatosIniciales()
        Dim rsConfiguracion As OleDbDataReader
        rsConfiguracion = AppState.Database.ConsultaBD(SqlConfiguracion)
        If rsConfiguracion.Read Then
            numDecimales = IIf(IsDBNull(rsConfiguracion(CONF_NUM_DECIMALES)), CONF_NUM_DEC_DEFECTO, rsConfiguracion(CONF_NUM_DECIMALES))
            TextoArticulo = IIf(IsDBNull(rsConfiguracion(CONF_ARTICULO)), "", rsConfiguracion(CONF_ARTICULO))
            TextoNomArticulo = IIf(IsDBNull(rsConfiguracion(CONF_NOM_ARTICULO)), "", rsConfiguracion(CONF_NOM_ARTICULO))
            TextoRefArticulo = IIf(IsDBNull(rsConfiguracion(CONF_REF_ARTICULO)), "", rsConfiguracion(CONF_REF_ARTICULO))
        End If
    End Sub

    ''' <summary>
    ''' Appends one grid row per record of the query, so rows from several movement buttons pile up
    ''' in the grid, each tinted with its parent's colour.
    ''' </summary>
    Private Sub FillStockGrid(botonPadre As Button, colorFondo As Color, tipoMovimiento As Integer)
        Dim sql As String
        Dim rsMovimientos As OleDbDataReader
        Dim fila As Integer

        ' The query text is built from the parent button's caption, the movement type (twice) and
        ' the two picker dates.
        sql = "" & botonPadre.Text & "" & tipoMovimiento & "" & tipoMovimiento & "" & Format(dtpDesde.Value, "") & "" & Format(dtpHasta.Value, "") & ""
        ' The product filter is added only when a product id is in the label's Tag; reset sets it
        ' back to 0, which drops the filter.
        If lblNomProducto.Tag <> 0 Then
            sql = sql & "" & lblNomProducto.Tag
        End If
        sql &= ""
        rsMovimientos = AppState.Database.ConsultaBD(sql)
        While rsMovimientos.Read
            gridStock.Rows.Add()
            ' The row just added is the last one, so its index is Count - 1; with 3 rows already,
            ' the new row is index 3.
            fila = gridStock.Rows.Count - 1
            With gridStock.Rows(fila)
                .Cells("").Value = rsMovimientos("")
                .Cells("").Value = rsMovimientos("")
                .Cells("").Value = rsMovimientos("")
                ' A null value is passed to GetUnitPrice as 0.
                .Cells("").Value = GetUnitPrice(IIf(IsDBNull(rsMovimientos("")), 0, rsMovimientos("")))
                .Cells("").Value = rsMovimientos("")
                .Cells("").Value = rsMovimientos("")
                ' Only types 1, 2, 6 and 3 fill extra detail cells; any other type, 0 included,
                ' leaves them unset.
                Select Case tipoMovimiento
                    Case 1
                        If IsDBNull(rsMovimientos("")) = False Then
                            .Cells("").Value = "" & rsMovimientos("")
                            .Cells("").Value = GetDescription(rsMovimientos(""), rsMovimientos(""))
                        Else
                            .Cells("").Value = ""
                        End If
                    Case 2
                        If IsDBNull(rsMovimientos("")) = False Then .Cells("").Value = "" & rsMovimientos("") & "" & rsMovimientos("") & ""
                    Case 6
                        If IsDBNull(rsMovimientos("")) = False Then
                            .Cells("").Value = "" & rsMovimientos("") & "" & GetLatestCode(rsMovimientos(""))
                            ' The extra text is added only when this second column is not null and
                            ' holds the matching value.
                            If IsDBNull(rsMovimientos("")) = False Then
                                If rsMovimientos("") = "" Then .Cells("").Value = "" & rsMovimientos("")
                            End If
                        End If
                    Case 3
                        .Cells("").Value = rsMovimientos("")
                End Select
                ' Colouring the row with the parent's back colour links each row to the child
                ' button that loaded it.
                .DefaultCellStyle.BackColor = colorFondo
            End With
        End While
        ' Leaves no row highlighted after loading.
        gridStock.ClearSelection()
    End Sub

#End Region

#Region "Eventos"

    Private Sub OnCloseButtonClick(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' All nine movement buttons share this handler, and the clicked button is passed on as the
    ''' parent.
    ''' </summary>
    Private Sub OnCreateButtonClick(sender As Object, e As EventArgs) Handles cmdBajaConsumo.Click, cmdDevConsumo.Click, cmdEntradas.Click, cmdDevProv.Click, cmdInventarios.Click, cmdRegularizaciones.Click, cmdTraspasos.Click, cmdVentas.Click, cmdDevVentas.Click
        CrearYColocarBoton(sender)
    End Sub

    Sub CrearYColocarBoton(botonPadre As Button)
        Dim nuevoBoton As Button
        Dim tipoMovimiento As Integer
        Dim nomBoton As String

        LimpiarVentana()
        'Mostrar la cuadricula
        gridStock.Visible = PanelAbierto

        nomBoton = botonPadre.Name & "_0"
        ' A child named after its parent plus "_0" is created only if none exists yet, so a second
        ' click on the same parent adds neither a button nor rows.
        If ContainsButtonNamed(nomBoton) = PanelCerrado Then
            nuevoBoton = New Button
            nuevoBoton.Name = botonPadre.Name & "_0"
            frHijo.Controls.Add(nuevoBoton)
            ' The height fills the gap between the bottom of cmdTraspasos and the top of the grid.
            nuevoBoton.Height = gridStock.Top - (cmdTraspasos.Top + cmdTraspasos.Height)
            nuevoBoton.Width = cmdTraspasos.Width * 1.0
            nuevoBoton.Top = cmdTraspasos.Top + cmdTraspasos.Height

            If ActiveButtons.Count = 0 Then
                nuevoBoton.Left = cmdEntradas.Left
            Else
                ' Each new child overlaps the previous one by 2 pixels; a last child at Left 100
                ' with Width 80 puts the new one at 178.
                nuevoBoton.Left = ActiveButtons(ActiveButtons.Count - 1).Left + ActiveButtons(ActiveButtons.Count - 1).Width - 2
            End If

            'Compruebo si es el genérico o el personalizado
            nuevoBoton.Text = botonPadre.Text
            ' The generic article button gets its own caption instead of the parent's text.
            If botonPadre.Name = N_ARTICULO_GENERICO Then
                nuevoBoton.Text = N_ARTICULO_SELECCIONAR
            End If
            AddHandler nuevoBoton.Click, AddressOf OnChildButtonClick
            nuevoBoton.FlatStyle = FlatStyle.Flat
            nuevoBoton.FlatAppearance.BorderSize = 0
            nuevoBoton.FlatAppearance.BorderColor = Color.White
            'Color del acceso que pinchamos
            Dim colorFondoPadre As Color = Color.White
            colorFondoPadre = botonPadre.BackColor
            Select Case botonPadre.Name
                Case ART_CONSUMOS
                    tipoMovimiento = VENTA_CONSUMO_BAJA
                Case ART_DEV_CONSUMO
                    tipoMovimiento = DEV_CONSUMO
                Case ART_ENTRADAS
                    tipoMovimiento = ENTRADAS
                Case ART_DEV_PROVEEDOR
                    tipoMovimiento = DEV_PROVEEDOR
                Case ART_INVENTARIO
                    tipoMovimiento = INVENTARIO
                Case N_ARTICULO_GENERICO
                    tipoMovimiento = VENTA_CONSUMO_BAJA
            End Select

            nuevoBoton.BackColor = colorFondoPadre
            'Añadimos el botón a la lista
            ActiveButtons.Add(nuevoBoton)
            ' The movement type picked above decides which detail cells get filled. A parent name
            ' not in the list leaves it at 0.
            FillStockGrid(botonPadre, colorFondoPadre, tipoMovimiento)
        End If
    End Sub

    ''' <summary>
    ''' Dropping the button from ActiveButtons before disposing it lets ContainsButtonNamed miss it,
    ''' so the parent can create it again.
    ''' </summary>
    Private Sub OnChildButtonClick(sender As Object, e As EventArgs)
        ActiveButtons.Remove(sender)
        sender.Visible = False
        sender.Dispose()
    End Sub

    ''' <summary>
    ''' Both dates are set to the same current moment, so the next search starts from a one-day
    ''' range.
    ''' </summary>
    Private Sub OnResetClick(sender As Object, e As EventArgs) Handles cmdLimpiar.Click
        dtpDesde.Value = Date.Now
        dtpHasta.Value = dtpDesde.Value
        For Each b As Button In ActiveButtons
            b.Visible = 1
            b.Dispose()
        Next
        ' The list is cleared only after the loop, because changing a collection inside its own
        ' For Each throws.
        ActiveButtons.Clear()
        gridStock.Rows.Clear()
        lblNomProducto.Text = ""
        ' Tag 0 is the value FillStockGrid reads as no product filter.
        lblNomProducto.Tag = 0
        lblNomProducto.Visible = PanelCerrado
        cmdBuscar.Visible = ObjetoVisible
        LimpiarVentana()
        gridStock.Visible = PanelCerrado
    End Sub

    ''' <summary>
    ''' Scans ActiveButtons in order and stops at the first name match; it starts from PanelCerrado
    ''' and returns PanelAbierto only when a match is found.
    ''' </summary>
    Private Function ContainsButtonNamed(nombre As String) As Boolean
        Dim bEncontrado As Boolean
        Dim iFila As Integer
        bEncontrado = PanelCerrado
        iFila = 0
        Do While bEncontrado = PanelCerrado And iFila < ActiveButtons.Count
            If ActiveButtons.Item(iFila).Name = nombre Then
                bEncontrado = PanelAbierto
            Else
                iFila += 1
            End If
        Loop
        Return bEncontrado
    End Function

#End Region
End Class
