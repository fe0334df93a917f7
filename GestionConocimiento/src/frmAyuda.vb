' Holds the state of a Windows Forms window that is declared as a partial class inheriting Form.
' It declares its controls, grid columns, data holders and flags, but no methods. Each field is
' declared without an initializer, so it starts at its type's default value. Reference fields
' start as Nothing, numbers start at 0 and Booleans start as False. Any working state has to be
' assigned by other code before it is read.
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAyuda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both helper fields are declared without New, so they stay Nothing until assigned, and
    ''' calling a member on either one before that throws NullReferenceException.
    ''' </summary>
    Dim _utilities As Utilidades.Utilidades1
    Dim _employeePermissions As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' A class-level Dim is Private to this class. This Long starts at 0, so a difference taken
    ''' before it is set is measured from zero.
    ''' </summary>
    Dim _startTicks As Long
    ''' <summary>
    ''' These flags start as False, so every mode they track is off until code turns it on.
    ''' </summary>
    Dim _isLoading As Boolean
    Dim _currentCode As String
    Dim _isEditing As Boolean

    ''' <summary>
    ''' Because it is Shared, one value serves every instance of this form, and it is Nothing until
    ''' first assigned.
    ''' </summary>
    Private Shared _defaultInstance As frmAyuda

    ''' <summary>
    ''' Starts as Nothing, and no container exists until something creates one.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is Friend, so any code in the assembly can reach it. WithEvents lets
    ''' methods of this class attach to the control's events with a Handles clause, and assigning a
    ''' new control to the field moves those handlers to the new one.
    ''' </summary>
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents lblMensajeEnviado As Label
    Friend WithEvents tmrMovimiento As System.Windows.Forms.Timer
    Friend WithEvents cmdBuscarCliente As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents optTPV As RadioButton
    Friend WithEvents frFirmasSolver As GroupBox
    Friend WithEvents optSolver As RadioButton
    Friend WithEvents frBotones As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents frSeleccionRespuesta As Panel
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents txtRespuestaCliente As TextBox
    Friend WithEvents lblTitRespuesta As Label
    Friend WithEvents txtPreguntaCliente As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents trvEnlaces As TreeView
    Friend WithEvents lblIdPadre As Label
    Friend WithEvents lblCodRespuestaAnterior As Label
    Friend WithEvents frHistEnvios As Panel
    Friend WithEvents Label48 As Label
    Friend WithEvents gridHistEnvios As DataGridView
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents optMelsarex As RadioButton
    Friend WithEvents btnBorrarNodo As Button
    Friend WithEvents btnBorrarRespuesta As Button
    Friend WithEvents btnModifcarPregunta As Button
    Friend WithEvents trvPermisos As TreeView
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtrespuesta As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPregunta As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents lblVistaPrevia As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents lblNomArbol As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents frTextoAudio As Panel
    Friend WithEvents cmdGrabarTextoAudio As Button
    Friend WithEvents txtTextoAudio As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Button11 As Button
    Friend WithEvents cmdEscuchaPreliminar As Button
    Friend WithEvents cmdCerrarAudio As Button
    Friend WithEvents txtIdAudio As TextBox
    Friend WithEvents Button12 As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents frConsultasAudio As Panel
    Friend WithEvents gridConsultas As DataGridView
    Friend WithEvents Button15 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents txtAudio As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtMensaje As TextBox
    Friend WithEvents cmbBoton As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbTipoPrograma As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Button14 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents trvAudios As TreeView
    Friend WithEvents txtNomAudio As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Button18 As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label17 As Label
    ''' <summary>
    ''' Column objects are kept as fields, so their Index can be compared with a cell event's
    ''' ColumnIndex without hard-coding positions.
    ''' </summary>
    Friend WithEvents IdAudio As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents TipoProg As DataGridViewTextBoxColumn
    Friend WithEvents NomPrograma As DataGridViewTextBoxColumn
    Friend WithEvents Mensaje As DataGridViewTextBoxColumn
    Friend WithEvents programa As DataGridViewTextBoxColumn
    Friend WithEvents Boton As DataGridViewTextBoxColumn
    Friend WithEvents Texto As DataGridViewTextBoxColumn
    Friend WithEvents FechaAlta As DataGridViewTextBoxColumn
    Friend WithEvents Borrar As DataGridViewImageColumn
    Friend WithEvents cmbVelocidad As ComboBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtCodProducto As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents txtBuscaMensaje As TextBox
    Friend WithEvents cmdGrabarRespuestaTexto As Button
    Friend WithEvents cmdEnviarRespuestaTexto As Button
    Friend WithEvents cmdCopiarRespuestaTexto As Button
    Friend WithEvents txtRespuestaTexto As TextBox
    Friend WithEvents cmdVerAnterior As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Button19 As Button
    Friend WithEvents trvAnterior As TreeView
    Friend WithEvents Label21 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button21 As Button
    Friend WithEvents txtAnterior As TextBox
    Friend WithEvents Button20 As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents frBotonesTexto As Panel
    Friend WithEvents frBotonesAudio As Panel
    Friend WithEvents Button28 As Button
    Friend WithEvents frBotonesArbol As Panel
    Friend WithEvents Button30 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents lblConsultaCliente As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents cmdCopiarRama As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents cbTipoPrograma As ComboBox
    Friend WithEvents cbPrograma As ComboBox
    Friend WithEvents Button23 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents cmdAdjuntar As Button
    Friend WithEvents lblAdjunto As Label
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    ''' <summary>
    ''' A second set of column fields, declared the same way and following the same rule on Index.
    ''' </summary>
    Friend WithEvents numEnvio As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DireccionEnvio As DataGridViewTextBoxColumn
    Friend WithEvents Mostrar As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents respCorreo As DataGridViewTextBoxColumn
    Friend WithEvents EliminarEnvio As DataGridViewImageColumn

    ''' <summary>
    ''' Like every BindingSource here, it is Nothing until created, and nothing is bound through it
    ''' before then.
    ''' </summary>
    Dim _answersBindingSource As BindingSource
    Dim _selectedProgramName As String
    Dim _lastUpdateTicks As Long
    Dim _lastSendTicks As Long
    Dim _lastMousePosition As Point
    ''' <summary>
    ''' Both Doubles start at 0.0, so a step of zero moves nothing until a value is set.
    ''' </summary>
    Dim _scrollStep As Double
    Dim _scrollOffset As Double
    ''' <summary>
    ''' Starts at 0, which is also a valid first index, so the value alone cannot tell "nothing
    ''' chosen" apart from the first item.
    ''' </summary>
    Dim _currentIndex As Integer
    Dim _isTextMode As Boolean
    Dim _isAudioMode As Boolean
    ''' <summary>
    ''' Both strings start as Nothing, not as an empty string. String.IsNullOrEmpty treats the two
    ''' alike, but a direct call such as .Length on Nothing throws.
    ''' </summary>
    Dim _searchText As String
    Dim _originalText As String
    Dim _isTreeLoaded As Boolean
    Dim _isPermissionsLoaded As Boolean

    'Creamos la conexion con la BD
    Dim _connection As ConexionBD.ConexionBD

    ''' <summary>
    ''' Starts as Nothing, the same as the other BindingSource.
    ''' </summary>
    Dim _treeBindingSource As BindingSource
    Dim _audioFilePath As String
    Dim _audioFileName As String
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Dim _isAudioRecording As Boolean

    ''' <summary>
    ''' The DataSet and DataTable fields start as Nothing. ADO.NET lets a DataTable belong to only
    ''' one DataSet, so adding a table that another set already holds throws ArgumentException.
    ''' </summary>
    Dim _answersDataSet As DataSet
    Dim _audiosDataSet As DataSet
    Dim _answersTable As DataTable
    Dim _queriesDataSet As DataSet
    Dim _queriesTable As DataTable

    ''' <summary>
    ''' A Public field, so outside code can replace the whole list as well as its contents. It is
    ''' Nothing until a list is assigned, and Add on it throws before then.
    ''' </summary>
    Public lstCategoria As List(Of frmAyuda.Categoria)

    Dim _isSaving As Boolean
    ''' <summary>
    ''' Shares the zero-start problem of _currentIndex: 0 is a usable index as well as the default.
    ''' </summary>
    Dim _selectedIndex As Integer
    Dim _currentQuestion As String
    Dim _currentAnswer As String
    Dim _currentAudioId As String
    Dim _currentProgram As String
    ''' <summary>
    ''' Starts at 0 like every Integer here, so code that reads 0 cannot tell whether a type was
    ''' set.
    ''' </summary>
    Dim _currentProgramType As Integer
    Dim _selectedNodePath As String
    Dim _selectedNodeText As String
    ''' <summary>
    ''' Starts at 0, and no field here resets it between attempts.
    ''' </summary>
    Dim _retryCount As Integer
    Dim _isNewRecord As Boolean
    Dim _pageNumber As Integer
    ''' <summary>
    ''' Nothing until a List is created. Add or Contains called before that throws
    ''' NullReferenceException.
    ''' </summary>
    Dim _selectedCodes As List(Of String)
    Dim _currentPath As String
    ''' <summary>
    ''' Starts at 0 and is not reset by any code shown here.
    ''' </summary>
    Dim _sendCount As Integer

    ''' <summary>
    ''' The list holds TreeNode references, which stay alive after the nodes are removed from their
    ''' TreeView. A removed node's TreeView property becomes Nothing, so code reusing an entry
    ''' should check it. The list itself is Nothing until created.
    ''' </summary>
    Dim _selectedNodes As List(Of TreeNode)
End Class
