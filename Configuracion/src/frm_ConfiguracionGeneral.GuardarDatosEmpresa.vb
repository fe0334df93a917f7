Imports System.Data.OleDb

''' <summary>
''' What the company-data screen's code calls and no file holds: its texts in the program's
''' language, the choice of the tax identification in its panel, and saving the data.
''' </summary>
Partial Public Class frm_ConfiguracionGeneral

    Private Sub CargarIdiomas()
        ' The constructor calls this last, after sizing and colouring, once every control exists.
        TraducirFormulario(_database, Me)
    End Sub

    ''' <summary>The tax identification chosen in the panel becomes the screen's.</summary>
    Private Sub cmdSeleccionIdFiscal_Click(ByVal sender As Object, ByVal objeto As PanelTactil.ObjetoPanel)
        ' If Valor holds another type, CType throws InvalidCastException. If it is Nothing,
        ' reading Name throws a NullReferenceException.
        Dim elegido As BannerItem = CType(objeto.Valor, BannerItem)
        cbIdFiscal.Text = elegido.Name
        lblIDFiscal.Text = elegido.Name
        If _configuracionCargada Then cmdGuardar.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the company's data into the settings row LoadConfiguration reads (added when there is
    ''' none); the logo chosen is copied into the data folder it is read from.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        ' Logo is saved in one of three ways: DBNull when no picture path was ever set, "" after
        ' ClearLogo, or the file name otherwise.
        Dim logo As Object = DBNull.Value
        Dim imagen As PictureBox = If(picLogoSolver.Visible, picLogoSolver, picLogo)
        If imagen.Tag IsNot Nothing AndAlso CStr(imagen.Tag).Length > 0 Then
            Dim carpeta As String = Application.StartupPath & "\Utilidades\Datos\"
            logo = IO.Path.GetFileName(CStr(imagen.Tag))
            ' Full paths are compared case-insensitively, so a logo already in the data folder is
            ' not copied onto itself. Otherwise, for example, C:\img\a.png is copied over any
            ' existing Datos\a.png and saved as "a.png".
            If Not String.Equals(IO.Path.GetFullPath(CStr(imagen.Tag)), IO.Path.GetFullPath(carpeta & logo), StringComparison.OrdinalIgnoreCase) Then
                IO.Directory.CreateDirectory(carpeta)
                IO.File.Copy(CStr(imagen.Tag), carpeta & logo, True)
            End If
        ElseIf imagen.Tag IsNot Nothing Then
            logo = ""
        End If
        ' When the free-text box is visible, its entry replaces the combo's text.
        Dim nif As String = If(txtIdFiscal.Visible, txtIdFiscal.Text, cbIdFiscal.Text)
        Dim impuesto As String = If(txtImpuesto.Visible, txtImpuesto.Text, cbNomImpuesto.Text)
        ' campos and valores must stay in the same order and length. OleDb binds "?" placeholders
        ' by position and ignores the parameter names.
        Dim campos As String() = {"NombreBD", "Direccion", "Poblacion", "Provincia", "Pais", "CP", "CIF", "Telefono", "Movil", "Email", "Web", "NumDecimales", "Moneda", "NIF_CIF", "NomImpuesto", "IncluirIVA", "Logo"}
        Dim valores As Object() = {txtNombre.Text, txtDireccion.Text, txtPoblacion.Text, txtProvincia.Text, txtPais.Text, txtCP.Text, txtCIF.Text, txtTelefono.Text,
                                   txtMovil.Text, txtEmail.Text, txtWeb.Text, IIf(opt2Decimales.Checked, "2", "0"), cbMoneda.Text, nif, impuesto, optIncluido.Checked, logo}

        Dim condicion As String = ""
        If _database.idCliente > 0 Then
            condicion = " WHERE idCliente = ?"
            If _database.tienda > 0 Then condicion &= " AND idTienda = ?"
        End If
        Dim cambiadas As Integer
        Using cmd As New OleDbCommand("UPDATE configuracion SET " & String.Join(", ", campos.Select(Function(c) c & " = ?")) & condicion, _database.conexion)
            For i As Integer = 0 To campos.Length - 1
                ' The SET values are added first, then the WHERE ids, in placeholder order.
                cmd.Parameters.AddWithValue(campos(i), valores(i))
            Next
            If _database.idCliente > 0 Then cmd.Parameters.AddWithValue("idCliente", _database.idCliente)
            If _database.idCliente > 0 AndAlso _database.tienda > 0 Then cmd.Parameters.AddWithValue("idTienda", _database.tienda)
            cambiadas = cmd.ExecuteNonQuery()
        End Using
        ' When no row matched, a row is inserted with both ids, even when they are 0. For example,
        ' idCliente 3 and tienda 0 insert idTienda 0.
        If cambiadas = 0 Then
            Using cmd As New OleDbCommand("INSERT INTO configuracion (" & String.Join(", ", campos) & ", idCliente, idTienda) VALUES (" & String.Join(", ", campos.Select(Function(c) "?")) & ", ?, ?)", _database.conexion)
                For i As Integer = 0 To campos.Length - 1
                    cmd.Parameters.AddWithValue(campos(i), valores(i))
                Next
                cmd.Parameters.AddWithValue("idCliente", _database.idCliente)
                cmd.Parameters.AddWithValue("idTienda", _database.tienda)
                cmd.ExecuteNonQuery()
            End Using
        End If
        ' The button hides only after the UPDATE or INSERT succeeds; an exception leaves it
        ' visible.
        cmdGuardar.Visible = False
    End Sub

End Class
