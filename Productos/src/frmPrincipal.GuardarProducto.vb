' Saves the product form. SaveProduct validates the input and stops if CodeExists2 reports a
' duplicate code. It then builds a "Field@value;" string and either inserts a new product or
' updates the row whose Codigo_Cliente is held in the form field codigo. A new product with
' opening stock also goes through GuardarMovimientoStock, which logs the stock entry and writes
' the stock figure. When _isInCR is set, extra fiscal data is rewritten in ProductosCanarias.
' Afterwards the list is reloaded, the form leaves edit mode, and for elaborated products the
' components screen opens.
Imports ConexionBD
Imports System.Security.Permissions
Imports System.IO
Imports System.Security.Cryptography

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "PROCEDIMIENTOS Y FUNCIONES"


    Private Sub SaveProduct(sender As Object, e As EventArgs) Handles cmdGuardar.Click

        If ValidateInput() = True Then

            ' A True result from CodeExists2 has already shown its message, so the save just stops
            ' here without writing anything.
            If CodeExists2() = True Then
                Exit Sub
            End If

            Dim ruta As String = ""
            Dim nombre As String = ""
            ' These three values are parsed with the current culture, while Stock_Minimo and Stock
            ' go through NumeroSQL with the invariant culture.
            Dim precioCoste As Double = Convert.ToDouble(txtCoste.Text)
            Dim precioVenta As Double = Convert.ToDouble(txtPrecio.Text)
            Dim porcImpuesto As Double = Convert.ToDouble(txtImpuesto.Text)

            'Construcción de la sentencia
            Dim sentencia As String = ""

            ' Each field is appended as Name@value followed by a semicolon, and single quotes are
            ' stripped from free text.
            sentencia = sentencia & "Codigo@" & txtCodigo.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Nombre@" & txtDescripcion.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Id_Proveedor@" & cbProveedor.SelectedValue & ";"
            sentencia = sentencia & "Id_Seccion@" & cbSeccion.SelectedValue & ";"
            ' IIf evaluates both branches, and with no subsection selected the value -1 is
            ' written.
            sentencia = sentencia & "Id_SubSeccion@" & IIf(IsNothing(cbSubSeccion.SelectedValue), -1, cbSubSeccion.SelectedValue) & ";"
            sentencia = sentencia & "Precio_Coste@" & precioCoste & ";"
            sentencia = sentencia & "Precio_Venta@" & precioVenta & ";"
            sentencia = sentencia & "Porcentaje_IVA@" & porcImpuesto & ";"
            sentencia = sentencia & "Observaciones@" & txtObservaciones.Text.Replace("'", "") & ";"
            ' An empty box gives the text NULL; otherwise the number is normalised, so "5" stays
            ' "5" and "1e2" becomes "100".
            sentencia = sentencia & "Stock_Minimo@" & If(txtStockMinimo.Text.Length = 0, "NULL", NumeroSQL(txtStockMinimo.Text)) & ";"
            sentencia = sentencia & "Color@" & picColorTPV.Tag & ";"
            sentencia = sentencia & "Activo@" & chkActivo.Checked & ";"
            ' Sale by units (optUnidades checked) maps to 0, and anything else maps to 1.
            sentencia = sentencia & "Por_Unidades@" & IIf(optUnidades.Checked = True, 0, 1) & ";"
            sentencia = sentencia & "Pasillo@" & txtPasillo.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Columna@" & txtColumna.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Fila@" & txtFila.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Serie@" & txtSerie.Text.Replace("'", "") & ";"
            sentencia = sentencia & "Bien_Servicio@" & _esElaborado & ";"

            ' A Tag of Nothing compares equal to "" here, so no copy is attempted and nombre stays
            ' empty.
            If picImagenTPV.Tag <> "" Then
                'Si se va a grabar alguna imagen, la copiamos a la carpeta de la aplicación
                On Error Resume Next
                ruta = CStr(picImagenTPV.Tag)
                nombre = Path.GetFileName(ruta)
                ' Errors in reading the path or copying are skipped, and the file goes to Img\TPV
                ' under the startup folder with its original file name.
                FileCopy(ruta, Application.StartupPath & "\Img\TPV\" & nombre)
                On Error GoTo 0
            End If
            ' With no image, this field is written with an empty value.
            sentencia = sentencia & "Imagen_TPV@" & nombre & ";"

            ' codigo is form state: -1 marks a new product, and after the insert it holds the new
            ' number, so a later save updates that row.
            If codigo = -1 Then
                'Obtengo el nuevo código para el producto
                codigo = obtenerCodArticulo()
                sentencia = sentencia & "Codigo_Cliente@" & codigo & ";"
                sentencia = sentencia & "Stock@" & If(txtStock.Text.Length = 0, "NULL", NumeroSQL(txtStock.Text)) & ";"
                sentencia = sentencia & "Fecha_Alta@" & Date.Now.ToShortDateString() & ";"
                _dbConnection.Insert_BD_Local(TABLA_PROD_LOCAL, sentencia, "")
                ' Only a new product with positive opening stock gets a stock movement; AndAlso
                ' keeps CDbl from running on empty text.
                If txtStock.Text.Length > 0 AndAlso CDbl(txtStock.Text) > 0 Then GuardarMovimientoStock(codigo)
            Else
                'Actualización del dato existente
                _dbConnection.Update_BD_Local(TABLA_PROD_LOCAL, sentencia, "Codigo_Cliente = " & codigo)
                ' An incidence is logged only on update, with the current employee's code.
                _dbConnection.GenerarIncidencia(TABLA_PROD_LOCAL, "", "", "", "Actualización", _employeePermissions.codigo, "Producto " & txtDescripcion.Text)
            End If

            'Datos fiscales adicionales del producto
            If _isInCR = True Then
                ' Delete-then-insert replaces any earlier row, so this step behaves the same for
                ' new and existing products.
                _dbConnection.GrabacionBD("DELETE FROM ProductosCanarias WHERE Codigo_Cliente = " & codigo)
                Dim TipoProducto = IIf(cmbTipoProdCR.Text.Length > 0, cmbTipoProdCR.Text.Replace("'", ""), NULO)
                Dim CodImpuesto = IIf(cmbCodImpCR.Text.Length > 0, cmbCodImpCR.Text.Replace("'", ""), NULO)
                ' An empty CabYS code is stored as "" instead of NULO, unlike the other three
                ' values.
                Dim CodCabys = IIf(txtCodCabys.Text.Length > 0, txtCodCabys.Text.Replace("'", ""), "")
                Dim CodTipoTarifa = IIf(cmbCodTarifaImpuesto.Text.Length > 0, cmbCodTarifaImpuesto.Text.Replace("'", ""), NULO)

                _dbConnection.GrabacionBD("INSERT INTO ProductosCanarias(Codigo_Cliente, Tipo_Producto, Cod_Impuest, CodCabys, CodTipoTarifa) VALUES " &
                                       "('" & codigo & "','" & TipoProducto & "','" & CodImpuesto & "','" & CodCabys & "','" & CodTipoTarifa & "')")
            End If

            'Salida automática del formulario tras guardar
            If _closeOnSave Then
                ' Close does not end this method, so the reload and the reset below still run.
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

            LoadProducts()

            cmdEliminar.Visible = True
            cmdNuevo.Visible = True

            SetEditMode(False)
            lblDescClonar.Visible = False

            ' On the elaborated products' screen, the components screen opens right after saving.
            If _esElaborado Then
                ' Opening the components screen right after saving lets an elaborated product be
                ' given its components with the newly obtained codigo.
                cmdComponentes.PerformClick()
            End If

            ' The modify restriction is read again, because the form now shows a saved product.
            _canModify = _employeePermissions.ObtenerRestriccionModificar(_dbConnection, Me.Name, "Producto")
        End If
    End Sub

    ''' <summary>
    ''' Writes a type 1 movement for the quantity in txtStock, then sets the Stock field of product
    ''' codigo to that same quantity. Both dates use the current short-date format.
    ''' </summary>
    Public Sub GuardarMovimientoStock(codigo As Integer)
        'Registramos el movimiento de entrada del stock inicial
        Dim sentencia As String = ""
        sentencia = sentencia & "Cod_Producto@" & codigo & ";"
        sentencia = sentencia & "Producto@" & txtDescripcion.Text.Replace("'", "") & ";"
        sentencia = sentencia & "Tipo@" & 1 & ";"
        sentencia = sentencia & "Cantidad@" & CDbl(txtStock.Text) & ";"
        sentencia = sentencia & "PrecioCoste@" & txtCoste.Text.Replace("'", "") & ";"
        sentencia = sentencia & "Fecha@" & Date.Now.ToShortDateString() & ";"
        sentencia = sentencia & "Virtual@" & _employeePermissions.codigo & ";"
        sentencia = sentencia & "fCreacion@" & Date.Now.ToShortDateString & ";"
        _dbConnection.Insert_BD_Local("Movimientos_Stock", sentencia, "")

        'Modificamos el Stock del producto
        Dim sentenciaStock As String = ""
        sentenciaStock = sentenciaStock & "Stock@" & CDbl(txtStock.Text) & ";"
        _dbConnection.Update_BD_Local("Producto", sentenciaStock, "Codigo_Cliente = " & codigo)
    End Sub

    Private Function NumeroSQL(texto As String) As String
        ' Float style with the invariant culture accepts "2.5" or "1e3" (written back as "1000"),
        ' while a comma in the text makes Parse throw.
        Return Double.Parse(texto, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns True and shows a message when the code is already used. The first query skips the
    ''' product's own row. For a new product (codigo = -1), every match counts. A barcode, when given,
    ''' must not be any product's code.
    ''' </summary>
    Private Function CodeExists2(Optional c_barras As String = "") As Boolean
        'Comprobamos que el código no exista en nuestra BD
        Dim retorno As Boolean = False

        Dim cod As String = txtCodigo.Text
        cod = cod.Replace("'", "")

        Dim sentencia As String = "SELECT Codigo_Cliente FROM " & TABLA_PROD_LOCAL & " WHERE Codigo = '" & cod & "' AND Codigo_Cliente <> " & codigo

        'Añadimos la condicion de multitienda
        If _dbConnection.idCliente > -1 Then
            ' Client and store filters are added only when idCliente is set, and the store filter
            ' depends on the client one.
            sentencia = sentencia & " AND  Id_Cliente = " & _dbConnection.idCliente
            If _dbConnection.tienda > -1 Then sentencia = sentencia & " AND Codigo_Tienda = " & _dbConnection.tienda
        End If

        ' Only the first matching row is read, and its Codigo_Cliente is named in the message.
        Dim dr As DataTableReader = _dbConnection.ConsultaBD_DataTableReader(sentencia)
        If dr.Read() Then
            retorno = True
            MsgBox("Ya existe el código de producto " & dr("Codigo_Cliente"), vbInformation, "Error en el código de producto")
        End If

        'Si es el código de barra: comprobamos que no exista en nuestra BD
        If retorno = False And c_barras <> "" Then
            ' This query has no own-row exclusion; the match is sorted out afterwards by comparing
            ' Codigo_Cliente.
            sentencia = "SELECT Codigo_Cliente FROM " & TABLA_PROD_LOCAL & " WHERE (Codigo = '" & Replace(c_barras, "'", "") & "')"

            'Añadimos la condicion de multitienda
            If _dbConnection.idCliente > -1 Then
                sentencia = sentencia & " AND  Id_Cliente = " & _dbConnection.idCliente & " AND Id_Cliente = " & _dbConnection.idCliente
                If _dbConnection.tienda > -1 Then sentencia = sentencia & " AND Codigo_Tienda = " & _dbConnection.tienda & " AND Codigo_Tienda = " & _dbConnection.tienda
            End If

            dr = _dbConnection.ConsultaBD_DataTableReader(sentencia)
            If dr.Read() Then
                retorno = True

                ' A match on codigo itself is the row being edited or cloned, which gets its own
                ' message; both cases return True.
                If dr("Codigo_Cliente") <> codigo Then
                    MsgBox("Ya existe el código de producto " & dr("Codigo_Cliente"), vbInformation, "Error en el código de producto")

                Else 'Si se está clonando estará posicionado en el propio producto clonado
                    MsgBox("Ya existe un producto clonado con ese mismo código", vbInformation, "Error en el código de producto")
                End If

            End If
        End If


        Return retorno
    End Function

#End Region

End Class
