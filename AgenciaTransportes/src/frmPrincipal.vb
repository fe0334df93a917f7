' Holds the state and designer-created controls of a Windows Forms window for editing agency
' records. Private fields keep a database link, a grid binding source, the active filter, the
' selected record id, an editing flag, an image path and helper objects for utilities, employee
' permissions and colouring. The controls cover a record grid with name and tax-id search boxes,
' detail text boxes, and panels for bank data, contact data, delete confirmation, save or cancel,
' social networks and e-mail. A second set of columns lists documents with view, print and delete
' images. Every control is declared WithEvents, so handlers bound with Handles clauses follow
' whichever control the field holds.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as False, the default for any Boolean field. A class-level Dim is private, so this
    ''' and the other Dim fields are visible only inside the form.
    ''' </summary>
    Dim Initialized As Boolean
    Dim Database As ConexionBD.ConexionBD
    Dim GridBindingSource As BindingSource
    ''' <summary>
    ''' This is the only Public field in the class, so code outside the form can read or write it
    ''' directly. Because it is a Long, it reads 0 until something assigns it.
    ''' </summary>
    Public codigo As Long
    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so code that reads it before the first
    ''' assignment has to allow for Nothing.
    ''' </summary>
    Dim CurrentFilter As String
    ''' <summary>
    ''' Starts at 0, so 0 is the value seen until a record id is stored here.
    ''' </summary>
    Dim CurrentId As Long
    Dim IsEditing As Boolean
    Dim Utilities As Utilidades.Utilidades1
    Dim EmployeePermissions As PermisosEmpleado.PermisosEmpleado
    Dim ImagePath As String
    Dim ColorTheme As Redimensionar.Colorear
    ''' <summary>
    ''' Because it is Shared, one reference serves the whole class rather than one per window, and
    ''' it stays Nothing until assigned.
    ''' </summary>
    Private Shared _instance As frmPrincipal

    'Requerido por el Diseñador de Windows Forms
    Private Components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods handle their events through Handles clauses.
    ''' Assigning another control to one of these fields unhooks the handlers from the old control
    ''' and hooks them to the new one.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LblTitulo As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Web As TextBox
    Friend WithEvents SalirButton As Button
    Friend WithEvents AyudaButton As Button
    Friend WithEvents AgenciaTransportesGrid As DataGridView
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents BuscaCif As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents BuscaNombre As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents EliminarButton As Button
    Friend WithEvents NuevoButton As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Email As TextBox
    Friend WithEvents Movil As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Cif As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Pais As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents CodigoPostal As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents FrBanco As Panel
    Friend WithEvents Label19 As Label
    Friend WithEvents Iban As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents FrContacto As Panel
    Friend WithEvents Contacto As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents DatosBancoButton As Button
    Friend WithEvents DatosContactoButton As Button
    Friend WithEvents FrEliminar As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents EliminarProveedorButton As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents CancelarEliminarButton As Button
    Friend WithEvents LblInfo As Label
    Friend WithEvents LblDescripcion As Label
    Friend WithEvents Label21 As Label
    ''' <summary>
    ''' Unlike the plain text boxes, this is a MaskedTextBox, so typed input is checked against its
    ''' Mask property.
    ''' </summary>
    Friend WithEvents Cuenta As MaskedTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents FrOkCancel As Panel
    Friend WithEvents CancelarButton As Button
    Friend WithEvents GuardarButton As Button
    Friend WithEvents PagoButton As Button
    Friend WithEvents FrRedesSociales As Panel
    Friend WithEvents PicYoutube As PictureBox
    Friend WithEvents Label60 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Linea As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents PicEnviarCorreo2 As PictureBox
    Friend WithEvents PicTwitter As PictureBox
    Friend WithEvents PicFacebook As PictureBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label512 As Label
    Friend WithEvents RedesButton As Button
    Friend WithEvents Label592 As Label
    Friend WithEvents CancelarEmailButton As Button
    Friend WithEvents EnviarEmailButton As Button
    Friend WithEvents MensajeCorreo As TextBox
    Friend WithEvents Label552 As Label
    Friend WithEvents DirEnvio As TextBox
    Friend WithEvents Label572 As Label
    Friend WithEvents Label582 As Label
    Friend WithEvents Asunto As TextBox
    Friend WithEvents Label562 As Label
    Friend WithEvents YoutubeButton As Button
    Friend WithEvents Panel62 As Panel
    Friend WithEvents Label282 As Label
    Friend WithEvents Label272 As Label
    Friend WithEvents PicColorTpvButton As Button
    ''' <summary>
    ''' These are the text columns of the record grid, one per stored detail, running from tax id
    ''' through bank name, IBAN, account and Swift code.
    ''' </summary>
    Friend WithEvents CifColumn As DataGridViewTextBoxColumn
    Friend WithEvents ColorColumn As DataGridViewTextBoxColumn
    Friend WithEvents ImagenColumn As DataGridViewTextBoxColumn
    Friend WithEvents Email2Column As DataGridViewTextBoxColumn
    Friend WithEvents FacebookColumn As DataGridViewTextBoxColumn
    Friend WithEvents TwitterColumn As DataGridViewTextBoxColumn
    Friend WithEvents YoutubeColumn As DataGridViewTextBoxColumn
    Friend WithEvents WhatsappColumn As DataGridViewTextBoxColumn
    Friend WithEvents LineaColumn As DataGridViewTextBoxColumn
    Friend WithEvents ObservacionesColumn As DataGridViewTextBoxColumn
    Friend WithEvents NombreColumn As DataGridViewTextBoxColumn
    Friend WithEvents CodigoProvColumn As DataGridViewTextBoxColumn
    Friend WithEvents TelefonoColumn As DataGridViewTextBoxColumn
    Friend WithEvents DireccionColumn As DataGridViewTextBoxColumn
    Friend WithEvents PoblacionColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProvinciaColumn As DataGridViewTextBoxColumn
    Friend WithEvents CpColumn As DataGridViewTextBoxColumn
    Friend WithEvents PaisColumn As DataGridViewTextBoxColumn
    Friend WithEvents WebColumn As DataGridViewTextBoxColumn
    Friend WithEvents NomContactoColumn As DataGridViewTextBoxColumn
    Friend WithEvents EmailContactoColumn As DataGridViewTextBoxColumn
    Friend WithEvents MovilContactoColumn As DataGridViewTextBoxColumn
    Friend WithEvents NomBancoColumn As DataGridViewTextBoxColumn
    Friend WithEvents IbanColumn As DataGridViewTextBoxColumn
    Friend WithEvents Cuenta1Column As DataGridViewTextBoxColumn
    Friend WithEvents SwiftColumn As DataGridViewTextBoxColumn
    Friend WithEvents NuevoDocButton As Button
    Friend WithEvents QuitarImagenButton As Button
    Friend WithEvents QuitarColorButton As Button
    ''' <summary>
    ''' These columns belong to the document list: document name, day, hour, three image columns and
    ''' a path column.
    ''' </summary>
    Friend WithEvents NomDocumentoColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiaColumn As DataGridViewTextBoxColumn
    Friend WithEvents HoraColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column shows a picture in each cell instead of text, so each row gets its own view,
    ''' print and delete image.
    ''' </summary>
    Friend WithEvents VerColumn As DataGridViewImageColumn
    Friend WithEvents ImprimirColumn As DataGridViewImageColumn
    Friend WithEvents EliminarDocColumn As DataGridViewImageColumn
    Friend WithEvents RutaColumn As DataGridViewTextBoxColumn
End Class
