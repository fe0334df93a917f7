' Builds the main window's support-request view: a container panel with a form for sending a new
' query, a WhatsApp contact strip and a history grid. LoadAzureView prepares the view in a fixed
' order: fonts, then scheme colors, then grid column widths, then initial texts, then a one-minute
' timer. Last, it raises the panel above its siblings. Both constructors store a database
' connection and then call lanzarPrincipal. The colors come from the shared _colorScheme field,
' and the fonts are created here.
Imports ConexionBD
Imports System.Data.OleDb
Imports Redimensionar
Imports Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private _dataAccess As ConexionBD.ConexionBD

    Private Const AzureApiUrl As String = "https://support-api.example/api"

    Private _recargando As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so handlers can attach to its Tick event. LoadAzureView sets its
    ''' interval and starts it.
    ''' </summary>
    Private WithEvents tmrActualizarAzure As New Timer
    ''' <summary>
    ''' Supplied by the caller in the three-argument constructor, or taken from the object returned
    ''' by ConexionBD.AbrirConexion in the parameterless one.
    ''' </summary>
    Private _connection As OleDbConnection
    Private Shared _instance As frmPrincipal
    Private _mode As String = StringTable.DecodeString(422)
    ''' <summary>
    ''' Set only by the three-argument constructor, so it stays Nothing when the parameterless
    ''' constructor is used. The same holds for _procedureName.
    ''' </summary>
    Private _diskName As String
    Private _procedureName As String
    'gestor colores
    Private _colorScheme As Colorear

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblEmailNoValido As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents cmdEnviar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtConsulta As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents optAveria As System.Windows.Forms.RadioButton
    Friend WithEvents optConsulta As System.Windows.Forms.RadioButton
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblWA As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlAzureContenido As System.Windows.Forms.Panel
    Friend WithEvents lblCabeceraAzure As System.Windows.Forms.Label
    Friend WithEvents lblSubCabeceraAzure As System.Windows.Forms.Label
    Friend WithEvents pnlNuevaConsultaAzure As System.Windows.Forms.Panel
    Friend WithEvents lblNuevaConsultaAzure As System.Windows.Forms.Label
    Friend WithEvents lblNuevaConsultaInfoAzure As System.Windows.Forms.Label
    Friend WithEvents lblCorreoAzure As System.Windows.Forms.Label
    Friend WithEvents lblConsultaAzure As System.Windows.Forms.Label
    Friend WithEvents lblEstadoAzure As System.Windows.Forms.Label
    Friend WithEvents pnlWhatsAzure As System.Windows.Forms.Panel
    Friend WithEvents lblWhatsIconAzure As System.Windows.Forms.Label
    Friend WithEvents lblWhatsTextoAzure As System.Windows.Forms.Label
    Friend WithEvents lblWhatsAppAzure As System.Windows.Forms.Label
    Friend WithEvents pnlHistorialAzure As System.Windows.Forms.Panel
    Friend WithEvents lblHistorialAzure As System.Windows.Forms.Label
    Friend WithEvents lblHistorialInfoAzure As System.Windows.Forms.Label
    Friend WithEvents btnActualizarAzure As System.Windows.Forms.Button
    Friend WithEvents dgvConsultasAzure As System.Windows.Forms.DataGridView
    Friend WithEvents colIndiceAzure As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFechaAzure As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHoraAzure As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConsultaAzure As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstadoAzure As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEliminarAzure As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents lblDetalleAzure As System.Windows.Forms.Label
    Friend WithEvents txtRespuestaAzure As System.Windows.Forms.TextBox

#Region "CONSTRUCTORES"

    ''' <summary>
    ''' Stores the caller's connection, disk and procedure values before lanzarPrincipal runs, so
    ''' that call can already see them.
    ''' </summary>
    Public Sub New(_conexion As OleDb.OleDbConnection, disco As String, proc As String)

        Me._connection = _conexion
        Me._diskName = disco
        Me._procedureName = proc
        lanzarPrincipal()
    End Sub
    Public Sub New()
        ' Opens its own connection through ConexionBD, so no external connection is needed.
        ' _diskName and _procedureName are left unset.
        Dim bd As ConexionBD.ConexionBD = ConexionBD.ConexionBD.AbrirConexion()
        Me._connection = bd.conexion
        lanzarPrincipal()
    End Sub
#End Region

#Region "AZURE"

#Region "FORMULARIO AZURE"
    Private Sub LoadAzureView()

        ' Fonts are applied before colors and column sizing, and the three steps touch separate
        ' properties.
        ApplyFonts()
        ApplyColors()
        ConfigureColumns()

        lblEstadoAzure.Text = ""
        lblDetalleAzure.Text = StringTable.DecodeString(144)
        txtRespuestaAzure.Text = StringTable.DecodeString(263)
        lblWhatsAppAzure.Text = GetModeLabel()

        ' The interval is in milliseconds, so 60000 fires once a minute. It is set before Start so
        ' the first tick already uses it.
        tmrActualizarAzure.Interval = 60000
        tmrActualizarAzure.Start()

        ' Places the container panel on top of the other children in its parent, so the support
        ' view is the one visible.
        pnlAzureContenido.BringToFront()

    End Sub
#End Region

#Region "PANEL CONTENEDOR AZURE GENERAL"
    Private Sub ApplyFonts()

        ' One shared 9-point regular font. The recursive pass assigns this same instance to every
        ' descendant of the container panel.
        Dim defaultFont As New Font(StringTable.DecodeString(358), 9, FontStyle.Regular)

        ' The blanket font pass runs first, and the bold and 12-point overrides below come after
        ' it. In the reverse order the recursive pass would reset the headers and the send button
        ' to the regular font.
        Me.SetFontRecursive(pnlAzureContenido, defaultFont)

        lblCabeceraAzure.Font = New Font(StringTable.DecodeString(358), 12, FontStyle.Bold)
        lblNuevaConsultaAzure.Font = New Font(StringTable.DecodeString(358), 12, FontStyle.Bold)
        lblHistorialAzure.Font = New Font(StringTable.DecodeString(358), 12, FontStyle.Bold)

        lblNuevaConsultaAzure.TextAlign = ContentAlignment.MiddleCenter
        lblHistorialAzure.TextAlign = ContentAlignment.MiddleCenter

        lblCorreoAzure.Font = New Font(StringTable.DecodeString(358), 9, FontStyle.Bold)
        lblConsultaAzure.Font = New Font(StringTable.DecodeString(358), 9, FontStyle.Bold)
        lblDetalleAzure.Font = New Font(StringTable.DecodeString(358), 9, FontStyle.Bold)
        cmdEnviar.Font = New Font(StringTable.DecodeString(358), 9, FontStyle.Bold)


        ' The grid is a descendant of the panel and already received the font, but the cell styles
        ' keep their own Font property. So the default and header styles are set explicitly here.
        dgvConsultasAzure.Font = defaultFont
        dgvConsultasAzure.DefaultCellStyle.Font = defaultFont
        dgvConsultasAzure.ColumnHeadersDefaultCellStyle.Font = New Font(StringTable.DecodeString(358), 9, FontStyle.Bold)

    End Sub
#End Region

#Region "Aplicar Fuente default"

    ''' <summary>
    ''' Walks the control tree depth-first and sets the font on every descendant of padre, but not
    ''' on padre itself. For example, panel → sub-panel → label gives both the sub-panel and the
    ''' label the font. A control with no children ends the recursion.
    ''' </summary>
    Private Sub SetFontRecursive(padre As Control, fuente As Font)

        For Each child As Control In padre.Controls
            child.Font = fuente

            ' Si un control tiene hijos (Panels, GroupBoxes), 
            ' podemos llamar al método de forma recursiva
            If child.HasChildren Then
                Me.SetFontRecursive(child, fuente)


            End If
        Next

    End Sub
#End Region

#Region "Colorear Formularios"
    Private Sub ApplyColors()

        Try
            ' If reading any scheme color throws, for example when _colorScheme is Nothing, the
            ' empty Catch swallows it. All later assignments are then skipped and the controls
            ' keep their previous colors.
            Dim colorHijo As Color = _colorScheme.ObtenercolorHijo
            Dim colorTextBox As Color = _colorScheme.ObtenercolorTextBox
            Dim colorFoco As Color = _colorScheme.ObtenerColor_Foco
            Dim colorLetra As Color = _colorScheme.Obtenercolorletra

            'Paneles AZURE
            pnlAzureContenido.BackColor = colorHijo
            pnlNuevaConsultaAzure.BackColor = colorHijo
            pnlHistorialAzure.BackColor = colorHijo
            pnlWhatsAzure.BackColor = colorHijo
            'lbls panel azure

            lblCabeceraAzure.ForeColor = colorLetra
            lblSubCabeceraAzure.ForeColor = colorLetra
            lblNuevaConsultaAzure.ForeColor = colorLetra
            lblNuevaConsultaInfoAzure.ForeColor = colorLetra
            lblCorreoAzure.ForeColor = colorLetra
            lblConsultaAzure.ForeColor = colorLetra
            lblHistorialAzure.ForeColor = colorLetra
            lblHistorialInfoAzure.ForeColor = colorLetra
            lblDetalleAzure.ForeColor = colorLetra
            lblEstadoAzure.ForeColor = colorLetra
            lblWhatsTextoAzure.ForeColor = colorLetra

            'Textbox Azure
            txtEmail.BackColor = colorTextBox
            txtEmail.ForeColor = colorLetra
            txtConsulta.BackColor = colorTextBox
            txtConsulta.ForeColor = colorLetra
            txtRespuestaAzure.BackColor = colorTextBox
            txtRespuestaAzure.ForeColor = colorLetra
            'Botones Azure
            cmdEnviar.BackColor = colorFoco
            cmdEnviar.ForeColor = colorLetra
            btnActualizarAzure.BackColor = colorFoco
            btnActualizarAzure.ForeColor = colorLetra

            'WhatsApp
            lblWhatsIconAzure.BackColor = Color.FromArgb(76, 175, 80)
            lblWhatsIconAzure.ForeColor = Color.White

            lblWhatsAppAzure.ForeColor = Color.FromArgb(25, 139, 82)


            'Datagrid
            dgvConsultasAzure.BackgroundColor = colorTextBox
            dgvConsultasAzure.DefaultCellStyle.BackColor = colorTextBox
            dgvConsultasAzure.DefaultCellStyle.ForeColor = colorLetra
            ' Selected cells use the scheme's focus color, the same one given to the two buttons.
            dgvConsultasAzure.DefaultCellStyle.SelectionBackColor = colorFoco
            dgvConsultasAzure.DefaultCellStyle.SelectionForeColor = colorLetra

        Catch

        End Try

    End Sub
#End Region

#Region "DISEÑO DATAGRID"

    Private Sub ConfigureColumns()

        ' Guard so the method is a no-op when the grid has not been created.
        If dgvConsultasAzure Is Nothing Then Return

        ' The five fixed columns take 45+100+55+82+72 = 354 pixels in total.
        colIndiceAzure.Width = 45
        colFechaAzure.Width = 100
        colHoraAzure.Width = 55
        colEstadoAzure.Width = 82
        colEliminarAzure.Width = 72

        ' Fill mode gives the query-text column whatever width remains after the fixed columns. On
        ' a 600-pixel-wide client area it gets about 246 pixels, minus the row headers and
        ' borders.
        colConsultaAzure.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

    End Sub

#End Region

#End Region

End Class
