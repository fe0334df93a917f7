' Main form state: selection ids, editing and deletion flags, search and title text, movement step
' values, and the services passed in. The constructor stores the database connection, utilities,
' employee permissions and customer code before the designer controls are built.
Imports Utilidades

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both ids start at -1, the same value the constructor uses when no customer code is passed.
    ''' </summary>
    Private _selectedAnswerId As Long = -1
    Private _selectedQuestionId As Long = -1
    Private _movementPosition As Point
    Private _movementStepX As Double
    Private _movementStepY As Double
    Private _movementStepIndex As Integer
    Private _isEditing As Boolean = False
    Private _isNewRecord As Boolean = False
    Private _searchText As String = ""
    Private _currentTitle As String = ""
    Private _isDeleting As Boolean = False
    Private _isLoaded As Boolean = False
    Private _database As ConexionBD.ConexionBD
    Private _bindingSource As BindingSource = New BindingSource
    Private _lastSearchText As String = ""
    Private _pendingAnswerText As String = ""
    Private _isMessageSent As Boolean = False
    Private _utilities As Utilidades1
    Private _employeeAccess As PermisosEmpleado.PermisosEmpleado
    Private _customerCode As Long
    Private _isConfirmingDelete As Boolean = False
    ''' <summary>
    ''' Read from the encoded string table when each instance is created.
    ''' </summary>
    Private _formTitle As String = ResourceDecoding.EncodedStringTable.ReadPrefixedString(36632)
    Private Shared _defaultInstance As frmPrincipal
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dependencies are stored before InitializeComponent runs. Omitting the customer code leaves
    ''' it at -1.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional _codCliente As Long = -1)
        Me._database = _bd
        Me._utilities = _ut
        Me._customerCode = _codCliente
        Me._employeeAccess = _empleadoAcceso

        InitializeComponent()
    End Sub

End Class
