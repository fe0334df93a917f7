' Declares the fields of a Windows Forms form: three panels, labels, two combo boxes, six buttons
' and six DataGridView grids, with the text-box column objects those grids can hold. It also
' declares helper objects typed from the ConexionBD, Utilidades and PermisosEmpleado libraries. It
' adds three string constants naming the document types ALBARAN, FACTURA and PRESUPUESTO. Each
' Imports line names a class rather than a namespace, so that class's shared members can be used
' here without qualification. Every instance field starts as Nothing and is not assigned anywhere
' in the code shown here.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports PermisosEmpleado.PermisosEmpleado

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fmVentasAnuales
    Inherits System.Windows.Forms.Form

    Private m_nombreVentana As String 'Nombre del form
    ''' <summary>
    ''' Dim at class level has Private access, the same as the fields above and below it, and each
    ''' form instance gets its own copy.
    ''' </summary>
    Dim m_Colorear As Redimensionar.Colorear
    ''' <summary>
    ''' Because this field is Shared, the whole class has one slot, and every fmVentasAnuales reads
    ''' and writes the same reference. The reference also stays set after the form it points to is
    ''' closed, until something overwrites it or sets it to Nothing. Any code that reuses it should
    ''' therefore check IsDisposed before showing the form again.
    ''' </summary>
    Shared m_instanciaUnica As fmVentasAnuales

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly. WithEvents lets
    ''' methods attach to their events with Handles clauses, and those handlers move to the new
    ''' object whenever the field is reassigned.
    ''' </summary>
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents gridAlbaranes As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while nothing is chosen, so
    ''' code reading it must allow for an empty selection.
    ''' </summary>
    Friend WithEvents cbAnyo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gridFacturas As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridPresupuestos As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The identifier contains the letter ñ, which VB accepts in names; any Handles clause or
    ''' reference must spell it exactly, including that character.
    ''' </summary>
    Friend WithEvents cmdActualizarAño As System.Windows.Forms.Button
    ''' <summary>
    ''' Each DataGridViewTextBoxColumn field refers to a single column object. A column can belong
    ''' to only one DataGridView at a time, so reusing one of these in a second grid raises an
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' VB identifiers are case-insensitive, so TotalFacturas and totalPresupuestos differ only in
    ''' their words, not their casing. A new field spelled like an existing one in another case
    ''' would clash with it.
    ''' </summary>
    Friend WithEvents TotalFacturas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuestos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalAlbaranes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblAnyo As System.Windows.Forms.Label
    Friend WithEvents cmdActualizarMensual As System.Windows.Forms.Button
    ''' <summary>
    ''' Like cbAnyo, this combo box reports SelectedIndex -1 when the user has not picked an item.
    ''' </summary>
    Friend WithEvents cbMeses As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gridFacturasMes As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gridPresupuestosMes As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn45 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn48 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gridAlbaranesMes As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A Label's Text is shown as-is, and with AutoSize on, the label grows to fit longer text
    ''' instead of clipping it.
    ''' </summary>
    Friend WithEvents lblInfoActualizar As System.Windows.Forms.Label
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button

    ''' <summary>
    ''' The namespace and the class share the name ConexionBD, so the qualified name resolves to the
    ''' class inside that namespace. The same pattern holds for the next two fields.
    ''' </summary>
    Private m_conBD As ConexionBD.ConexionBD
    Private m_Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Until this field is assigned, any member access through it throws a NullReferenceException.
    ''' </summary>
    Private m_Permisos As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' A String field defaults to Nothing, not to an empty string, until it is assigned.
    ''' </summary>
    Private m_TituloPrincipal As String 'Título que se muestra en el form (en el Panel superior)

    ''' <summary>
    ''' These are compile-time constants, so their text is fixed into every place that uses them.
    ''' Under the default Option Compare Binary, equality tests against them are case-sensitive, so
    ''' a value such as "Albaran" would not match.
    ''' </summary>
    Private Const TIPO_DOCUMENTO_ALBARAN As String = "ALBARAN"
    Private Const TIPO_DOCUMENTO_FACTURA As String = "FACTURA"
    Private Const TIPO_DOCUMENTO_PRESUPUESTO As String = "PRESUPUESTO"

End Class
