' Loads what a client-mailing form needs when it opens and rebuilds its client grid on request. On
' load it fills the account counters, reads the template's attachment row, fills the program-type
' combo, then reads the HTML template file named after the mail subject. Queries are built from
' resource strings, and any text spliced into them has its single quotes doubled. Single-row
' lookups go through the shared _database reader helper. The combo and the grid fill through OleDb
' adapters instead.
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports System.Drawing.Text

Imports System.Math

Imports System.Threading

Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _clientData = New DataSet
        Me.txtNroRegistros.Text = My.Resources.IDTitulo

        CargarDatos()
        LoadAttachmentState()
        ' _isLoading stays True while the combo gets its DataSource and SelectedIndex, so code
        ' that checks the flag can tell these selection changes from ones the user makes.
        _isLoading = True
        LoadProgramTypes()
        _isLoading = False

        ' Places txtCantidad 3 pixels past Label1's right edge. For example, Label1 at Left 10
        ' with Width 80 gives 93, and txtEmailsSeleccionados is aligned to the same Left.
        Me.txtCantidad.Left = Me.Label1.Left + Me.Label1.Width + 3
        Me.txtEmailsSeleccionados.Left = Me.txtCantidad.Left

        ' The waiting frame takes the button panel's position so it appears in its place.
        Me.frEspera.Left = Me.botones.Left
        Me.frEspera.Top = Me.botones.Top

        Me.RemitenteCorreo = ObtenerTextoConsulta()


        'carga el texto de presentación desde un archivo html
        Dim ArchivoCabeceraHTML As String = Application.StartupPath & My.Resources.RutaPlantillasHTML & Me.AsuntoCorreo & My.Resources.ExtensionHTML
        ' LoadAttachmentState builds the same path. If the file is missing, a message is shown and
        ' Close is called, but no Exit Sub follows, so the counter update below still runs.
        If System.IO.File.Exists(ArchivoCabeceraHTML) Then
            Me.PlantillaCorreo = IO.File.ReadAllText(ArchivoCabeceraHTML)
        Else
            MsgBox(My.Resources.NoPlantillaFichero, MsgBoxStyle.Information, My.Resources.ICFErroralGuardarPlantilla)
            Me.Close()
        End If


        'actualizar valor de registro en caja de texto
        Dim newRegistro As Long = CLng(Me.lblRegistrosBD.Tag)
        ' TotalNumEnviosBD is called twice here, and each call runs its own query: once for the
        ' label text and once for the Tag.
        Me.lblRegistrosBD.Text = My.Resources.IDTituloEstGrid & TotalNumEnviosBD()
        Me.lblRegistrosBD.Tag = TotalNumEnviosBD()
    End Sub

    ''' <summary>
    ''' Takes totalEnvios from the first row of the resource query. Returns 0 when there is no row
    ''' or the value is DBNull.
    ''' </summary>
    Public Function TotalNumEnviosBD() As Long
        Dim ultimo As Long = 0

        Dim lector As DataTableReader
        Dim consultaBD As String = My.Resources.ConsultaNumeroEnviosBD
        lector = _database.ConsultaBD_DataTableReader(consultaBD)
        If lector.Read Then
            ultimo = CLng(IIf(IsDBNull(lector.Item("totalEnvios")), 0, lector.Item("totalEnvios")))
        End If
        lector.Close()

        Return ultimo
    End Function

    ''' <summary>
    ''' Hands a new connection back through ByRef. If Open throws, the exception text is shown and
    ''' the result is False, but the variable still holds the unopened connection. The caller closes
    ''' it.
    ''' </summary>
    Function AbrirConexionNuevo(ByRef conexion As OleDbConnection) As Boolean
        Dim oData As OleDbDataAdapter = Nothing

        Dim variableConexion As String = My.Resources.SQLConstante
        conexion = New OleDbConnection(variableConexion)

        Dim bResult As Boolean = True

        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            bResult = False
        End Try

        Return bResult
    End Function

    'Cargo el combo tipoprograma
    Private Sub LoadProgramTypes()
        Dim ConexionNueva As OleDbConnection = Nothing
        Dim bResult As Boolean = AbrirConexionNuevo(ConexionNueva)

        If bResult Then
            Dim sql As String = My.Resources.TipoCuenta4
            Dim tabla As New DataTable
            Dim oData As OleDbDataAdapter = New OleDbDataAdapter(sql, ConexionNueva)
            oData.Fill(tabla)
            ' Appends a prompt row with id -1. Its three values must follow the column order that
            ' the query returns.
            Dim row As DataRow = tabla.Rows.Add(-1, My.Resources.IDComboEmailCompletoSeleccionar, "")

            Me.cbTipoPrograma.DataSource = tabla
            Me.cbTipoPrograma.DisplayMember = My.Resources.IDTipoPrograma
            Me.cbTipoPrograma.ValueMember = My.Resources.TablaIDTipoPrograma
            oData.Dispose()
            ConexionNueva.Close()

            ' The prompt row is the last row, so selecting Count - 1 starts the combo on it.
            Me.cbTipoPrograma.SelectedIndex = tabla.Rows.Count - 1

        End If
    End Sub

    Private Sub LoadAttachmentState()
        Dim sql As String = My.Resources.ConsultaPlantillaEmail & Replace(Me.AsuntoCorreo, "'", "''") & My.Resources.InformacionEmailPantallaCorreos

        Dim lector As DataTableReader
        lector = _database.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            Dim ArchivoCabeceraHTML As String = Application.StartupPath & My.Resources.RutaPlantillasHTML & Me.AsuntoCorreo & My.Resources.ExtensionHTML
            If System.IO.File.Exists(ArchivoCabeceraHTML) Then
                ' Types 2 and 3 are handled identically: FirmaCorreo is set and _attachmentFlag
                ' becomes True only when path is non-null and that file exists. Nothing here sets
                ' the flag back to False.
                If lector.Item("tipo") = 1 Then
                    'si no hay path (sin adjunto) no obtenemos el tipo
                ElseIf lector.Item("tipo") = 2 Then
                    If Not IsDBNull(lector.Item("path")) Then
                        If System.IO.File.Exists(lector.Item("path")) Then
                            Me._attachmentFlag = True
                            FirmaCorreo = CStr(lector.Item("path"))
                        End If
                    End If
                ElseIf lector.Item("tipo") = 3 Then
                    If Not IsDBNull(lector.Item("path")) Then
                        If System.IO.File.Exists(lector.Item("path")) Then
                            Me._attachmentFlag = True
                            FirmaCorreo = CStr(lector.Item("path"))
                        End If
                    End If
                End If
            End If

        End If
        lector.Close()

    End Sub

    Public Sub CargarDatos()
        Dim sql As String = My.Resources.TipoCuenta

        Dim lector As DataTableReader
        lector = _database.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            ' A DBNull counter shows the resource placeholder text, and a DBNull nomCorreo leaves
            ' ClaveServicio empty. The labels are shown only when a row comes back.
            Me.lblDisponibles.Text = IIf(IsDBNull(lector.Item("disponiblesMes")), My.Resources.CorreosVariableVacio, lector.Item("disponiblesMes"))
            Me.lblEnviados.Text = IIf(IsDBNull(lector.Item("enviadosMes")), My.Resources.CorreosVariableVacio, lector.Item("enviadosMes"))
            Me.ClaveServicio = IIf(IsDBNull(lector.Item("nomCorreo")), "", lector.Item("nomCorreo"))

            Me.lblDisponibles.Visible = True
            Me.lblEnviados.Visible = True
            Me.Label5.Visible = True
            Me.Label7.Visible = True
            Me.Label9.Visible = True


        End If
        lector.Close()

    End Sub

    Public Sub cargarGridClientes()

        Me.Button2.Visible = False
        ' Shows the loading frame and starts Timer1, then Refresh repaints before the blocking
        ' fill below.
        Me.frCargando.Visible = True

        Me.Timer1.Enabled = True
        Me.Refresh()

        Dim sql As String = My.Resources.BASEselectDesdeHastaPARAEMAIL & Me._batchSizeText & My.Resources.BASEselectCamposEmail
        sql = sql & My.Resources.BASEfromEmail

        ' The type filter is skipped when nothing is selected or when the lowercased selection
        ' contains the no-type marker.
        If Me.TipoProgramaSeleccionado.Length > 0 AndAlso Not Me.TipoProgramaSeleccionado.ToLower().Contains(My.Resources.FiltroSinTipo) Then
            sql = sql & My.Resources.FiltroPorSuNombre & Replace(Me.TipoProgramaSeleccionado, "'", "''") & My.Resources.InformacionEmailPantallaCorreos
        End If

        sql = sql & My.Resources.OrdenEmail

        If Me.txtNroEnvios.Text.Length > 0 AndAlso IsNumeric(Me.txtNroEnvios.Text) Then
            sql = sql & My.Resources.BASEfiltro7 & Me.txtNroEnvios.Text
        End If
        If Me.txtNroRegistros.Text.Length > 0 AndAlso IsNumeric(Me.txtNroRegistros.Text) Then
            ' Finds the row-limit fragment built from the stored _batchSizeText and swaps in the
            ' typed number, then stores that number so the next call matches it. For example, a
            ' stored "100" and a typed "250" give a limit of 250 and store "250".
            sql = sql.Replace(My.Resources.BASEselectHasta1 & Me._batchSizeText & My.Resources.BASEselectHasta2, My.Resources.BASEselectHasta1 & Me.txtNroRegistros.Text & My.Resources.BASEselectHasta2)
            Me._batchSizeText = Me.txtNroRegistros.Text
        End If

        Dim sqlAdaptador As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sql, Connection)

        ' Reset drops both tables and schema, so Fill recreates the table with the query's current
        ' columns.
        Me._clientData.Reset()
        sqlAdaptador.Fill(_clientData, My.Resources.sqlTablaMarketing)

        Me.grid_Clientes.DataSource = _clientData.Tables(My.Resources.sqlTablaMarketing)
        Me.txtCantidad.Text = _clientData.Tables(My.Resources.sqlTablaMarketing).Rows.Count

        ArrangeColumns()

        ' After the columns are arranged, every row's value column is set to the resource's
        ' initial value.
        For Each row As DataGridViewRow In Me.grid_Clientes.Rows
            row.Cells(My.Resources.sqlColValor).Value = My.Resources.sqlValorInicial
        Next
        Me.Refresh()

        Me.frCargando.Visible = False
        Me.Timer1.Enabled = False
        Me.Button2.Visible = True

    End Sub


    ''' <summary>
    ''' Same count as TotalNumEnviosBD, filtered by the given email with its quotes doubled.
    ''' </summary>
    Public Function TotalNumEnvios(ByVal email As String) As Long
        Dim ultimo As Long = 0

        Dim lector As DataTableReader
        Dim consultaBD As String = My.Resources.BASEselectTotalNumEnviosDadoEmail1 & Replace(email, "'", "''") & My.Resources.InformacionEmailPantallaCorreos
        lector = _database.ConsultaBD_DataTableReader(consultaBD)
        If lector.Read Then
            ultimo = CLng(IIf(IsDBNull(lector.Item("totalEnvios")), 0, lector.Item("totalEnvios")))
        End If
        lector.Close()

        Return ultimo
    End Function

    Private Sub OnCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

End Class
