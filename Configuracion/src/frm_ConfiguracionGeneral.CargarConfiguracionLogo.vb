Imports ConexionBD
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frm_ConfiguracionGeneral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the first configuracion row that matches the client/store filter.
    ''' _configuracionCargada stays False until the end, so the TextChanged and SelectedIndexChanged
    ''' handlers that fire while the controls are filled do not show cmdGuardar.
    ''' </summary>
    Private Sub LoadConfiguration()
        'Obtenemos los datos de configuración de la BD y los cargamos en el interface
        _configuracionCargada = False
        Dim sSql As String

        sSql = "SELECT * FROM configuracion"
        ' A client id of 0 or less reads without any filter. The store filter is added only under
        ' a client filter, so idCliente 3 with tienda 0 gives "SELECT * FROM configuracion WHERE
        ' idCliente=3".
        If _database.idCliente > 0 Then
            sSql = sSql & " WHERE idCliente=" & _database.idCliente
            If _database.tienda > 0 Then
                sSql = sSql & " AND idTienda=" & _database.tienda
            End If
        End If


        ' Only one Read is done, so when several rows match, only the first fills the form.
        Dim reader As OleDb.OleDbDataReader = _database.ConsultaBD(sSql)
        Try
        If (reader.Read()) Then
            ' Each null column becomes "", so the text boxes never receive DBNull.
            txtNombre.Text = IIf(IsDBNull(reader("NombreBD")), "", reader("NombreBD"))
            txtDireccion.Text = IIf(IsDBNull(reader("Direccion")), "", reader("Direccion"))
            txtPoblacion.Text = IIf(IsDBNull(reader("Poblacion")), "", reader("Poblacion"))
            txtProvincia.Text = IIf(IsDBNull(reader("Provincia")), "", reader("Provincia"))
            txtPais.Text = IIf(IsDBNull(reader("Pais")), "", reader("Pais"))
            ' The country label copies the loaded text, and later edits to txtPais do not update
            ' it here.
            lblPais.Text = txtPais.Text
            txtCP.Text = IIf(IsDBNull(reader("CP")), "", reader("CP"))
            txtCIF.Text = IIf(IsDBNull(reader("CIF")), "", reader("CIF"))
            txtTelefono.Text = IIf(IsDBNull(reader("Telefono")), "", reader("Telefono"))
            txtMovil.Text = IIf(IsDBNull(reader("Movil")), "", reader("Movil"))
            txtEmail.Text = IIf(IsDBNull(reader("Email")), "", reader("Email"))
            txtWeb.Text = IIf(IsDBNull(reader("Web")), "", reader("Web"))

            'Compruebo los decimales
            If (Not IsDBNull(reader("NumDecimales")) AndAlso reader("NumDecimales") = "2") Then
                ' Only the text "2" selects two decimals. A null value or any other value, such as
                ' "0" or "3", selects zero decimals.
                opt2Decimales.Checked = True
            Else
                opt0Decimales.Checked = True
            End If

            'Compruebo la moneda
            cbMoneda.Text = IIf(IsDBNull(reader("Moneda")), "", reader("Moneda"))

            'Compruebo el ID Fiscal
            cbIdFiscal.Text = IIf(IsDBNull(reader("NIF_CIF")), "", reader("NIF_CIF"))
            ' The fiscal-id label starts with the loaded value; OnCbIdFiscalChanged and
            ' cmdSeleccionIdFiscal_Click keep it in step afterwards.
            lblIDFiscal.Text = cbIdFiscal.Text
            'Compruebo el nombre del impuesto
            cbNomImpuesto.Text = IIf(IsDBNull(reader("NomImpuesto")), "", reader("NomImpuesto"))

            'Compruebo si el impuesto está incluido o no
            If (Not IsDBNull(reader("IncluirIVA")) AndAlso reader("IncluirIVA") = True) Then
                optIncluido.Checked = True
            Else
                ' A null or false IncluirIVA both select "not included".
                optNoIncluido.Checked = True
            End If

            ' CInt(False) is 0, so the left test holds only when Logo is not null. And evaluates
            ' both sides, but a DBNull's ToString is empty, so the length test simply fails.
            If (IsDBNull(reader("Logo"))) = CInt(False) And reader("Logo").ToString.Length > 0 Then
                'Compruebo que el Logo exista
                If (File.Exists(Application.StartupPath & "\Utilidades\Datos\" & reader("Logo"))) Then
                    'Lo Cargo en el Picture
                    If picLogoSolver.Visible Then
                        ' The stored value is a file name relative to Utilidades\Datos under the
                        ' startup folder. The visible picture box gets the image, and its Tag gets
                        ' the full path that cmdGuardar_Click reads back. A missing file leaves
                        ' the picture and Tag unchanged.
                        picLogoSolver.Load(Application.StartupPath & "\Utilidades\Datos\" & reader("Logo"))
                        picLogoSolver.Tag = Application.StartupPath & "\Utilidades\Datos\" & reader("Logo")
                    Else
                        picLogo.Load(Application.StartupPath & "\Utilidades\Datos\" & reader("Logo"))
                        picLogo.Tag = Application.StartupPath & "\Utilidades\Datos\" & reader("Logo")
                    End If
                End If
            End If
        End If
        Finally
            ' The Finally block closes the reader even when filling a control throws.
            reader.Close()
        End Try
        'Por último comprobamos si el usuario tiene permisos para modificar la configuración
        Dim sSql2 As String

        sSql2 = "SELECT ModificarConfiguracion FROM NivelesEmpleados"
        If _database.idCliente > 0 Then
            sSql2 = sSql2 & " WHERE idCliente=" & _database.idCliente
            If _database.tienda > 0 Then
                sSql2 = sSql2 & " AND idTienda=" & _database.tienda
            End If
        End If

        ' From here on, any edit shows the save button.
        _configuracionCargada = True
    End Sub

    Private Sub OnBrowseLogoClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdImgDefecto.Click
        SelectLogoFile()
    End Sub

    Private Sub SelectLogoFile()
        Dim dialog As New OpenFileDialog()
        dialog.Title = App.Resources.StringTable.ReadEncodedString(39559)
        dialog.InitialDirectory = Application.StartupPath & "\Utilidades\Datos\"
        dialog.Filter = App.Resources.StringTable.ReadEncodedString(3455)
        dialog.FilterIndex = 1
        dialog.RestoreDirectory = True
        ' Cancelling the dialog leaves the picture and its Tag as they were.
        If dialog.ShowDialog() = DialogResult.OK Then
            Dim fileName As String = dialog.FileName
            If fileName.Length > 0 Then
                If picLogoSolver.Visible Then
                    ' Tag holds the chosen file's full path. cmdGuardar_Click later copies that
                    ' file into the data folder and saves only its name.
                    picLogoSolver.Tag = fileName
                    picLogoSolver.Load(fileName)
                Else
                    picLogo.Tag = fileName
                    picLogo.Load(fileName)
                End If
                ' The button is shown without checking _configuracionCargada, because only a user
                ' action reaches here.
                cmdGuardar.Visible = True
            End If
        End If
    End Sub

    Private Sub OnCbNomImpuestoChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbNomImpuesto.SelectedIndexChanged
        ' The free-text box shows only when the combo text equals the looked-up resource string.
        ' While it is visible, cmdGuardar_Click saves its text as NomImpuesto instead of the
        ' combo's.
        txtImpuesto.Visible = False
        If cbNomImpuesto.Text = App.Resources.StringTable.ReadEncodedString(36952) Then txtImpuesto.Visible = True
        If _configuracionCargada Then cmdGuardar.Visible = True
    End Sub

    ''' <summary>
    ''' This also handles both decimal radio buttons, so changing decimals re-evaluates the
    ''' fiscal-id box and marks the form changed. The label follows the combo only when the
    ''' free-text box stays hidden.
    ''' </summary>
    Private Sub OnCbIdFiscalChanged(ByVal sender As Object, ByVal e As EventArgs) Handles opt2Decimales.CheckedChanged, opt0Decimales.CheckedChanged, cbIdFiscal.SelectedIndexChanged
        txtIdFiscal.Visible = False
        If cbIdFiscal.Text = App.Resources.StringTable.ReadEncodedString(36952) Then
            txtIdFiscal.Visible = True
        Else
            lblIDFiscal.Text = cbIdFiscal.Text
        End If
        If _configuracionCargada Then cmdGuardar.Visible = True
    End Sub

    Private Sub ClearLogo(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNoImagen.Click
        If picLogoSolver.Visible Then
            picLogoSolver.Image = App.Resources.ImageHolder.Value
            ' Tag becomes "" rather than Nothing, so cmdGuardar_Click saves Logo as an empty
            ' string instead of leaving it null.
            picLogoSolver.Tag = ""
        Else
            picLogo.Image = App.Resources.ImageHolder.Value
            picLogo.Tag = ""
        End If
        cmdGuardar.Visible = True
    End Sub

    Private Sub OnSaveButtonRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles optIncluido.CheckedChanged
        If _configuracionCargada Then cmdGuardar.Visible = True
    End Sub

    Private Sub OnSaveButtonVisibilityCheck(ByVal sender As Object, ByVal e As EventArgs) Handles txtImpuesto.TextChanged, txtNombre.TextChanged, txtDireccion.TextChanged, txtProvincia.TextChanged, txtPoblacion.TextChanged, txtCP.TextChanged, txtPais.TextChanged, txtCIF.TextChanged, txtMovil.TextChanged, txtTelefono.TextChanged, txtEmail.TextChanged, txtWeb.TextChanged, cbMoneda.SelectedIndexChanged
        If _configuracionCargada Then cmdGuardar.Visible = True
    End Sub

    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picLogo.Click
    End Sub

    ''' <summary>
    ''' This holds a name/path pair that never changes after construction.
    ''' cmdSeleccionIdFiscal_Click expects one as the panel object's Valor and uses its Name.
    ''' </summary>
    Private Class BannerItem
        Private _name As String
        Private _path As String

        Public Sub New(ByVal name As String, ByVal path As String)
            _name = name
            _path = path
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Path() As String
            Get
                Return _path
            End Get
        End Property
    End Class
End Class
