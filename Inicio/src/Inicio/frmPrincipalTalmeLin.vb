' Declares the controls and working state of a Windows Forms main window as one part of a partial
' class. Buttons, labels, panels, picture boxes, a text box, a group box, a help-button control
' and two timers are held in Friend WithEvents fields, so handlers with Handles clauses can attach
' to them. A second group of private fields holds values, a thread reference, a licence limit and
' tick counters shared by the rest of the class. The DesignerGenerated attribute marks this as
' designer-maintained code, so the Windows Forms designer expects these field declarations.
Imports System.Threading
Imports System.Resources
Imports System.ComponentModel
Imports Utilidades
Imports System.Net.Mail
Imports System.Management
Imports System.Web

Namespace Inicio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields rewire their Handles-clause handlers whenever a new control is assigned.
    ''' Renaming a field breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblComprados As System.Windows.Forms.Label
    Friend WithEvents cmdComprarPromo As System.Windows.Forms.Button
    Friend WithEvents lblHoras As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDescuento As System.Windows.Forms.Label
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents frPromocion_1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents bt_controlhorario As System.Windows.Forms.Button
    Friend WithEvents cmdActivarLicencia As System.Windows.Forms.Button
    Friend WithEvents cmdStock As System.Windows.Forms.Button
    Friend WithEvents cmdVentas As System.Windows.Forms.Button
    Friend WithEvents cmdCompras As System.Windows.Forms.Button
    Friend WithEvents cmdMantenimiento As System.Windows.Forms.Button
    Friend WithEvents lblBanner As System.Windows.Forms.Label
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents cmdRegistrar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents frDescuento As System.Windows.Forms.Panel
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents picDescuento30 As System.Windows.Forms.PictureBox
    Friend WithEvents picDescuento50 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents picFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents lblIDAzure As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ct_SolverFacturas As System.Windows.Forms.TextBox
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents cmdNivelesAcceso As System.Windows.Forms.Button
    Friend WithEvents lblNomUsuario As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicencia As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch these controls
    ''' directly. The same holds for TmrBanner.
    ''' </summary>
    Friend WithEvents tmrMovInfo As System.Windows.Forms.Timer
    Friend WithEvents cmdActivar As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' The Global prefix is needed because the field has the same name as the BotonAyuda namespace.
    ''' Without it, the type name would resolve through the field's own name instead of the root
    ''' namespace.
    ''' </summary>
    Friend WithEvents BotonAyuda As Global.BotonAyuda.BotonAyuda
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents cmdConfiguracion As System.Windows.Forms.Button
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents lblTerminal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdFacturaE As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TmrBanner As System.Windows.Forms.Timer

#Region "Declaracion de variables"

    ' -- PermisosEmpleado -- 
    Private objPermisos As Global.PermisosEmpleado.PermisosEmpleado

    ' -- Datos Cofidis -- 
    Dim limiteLicenciasTerminal As Integer ' Control de Limite de licencias por Terminal
    ''' <summary>
    ''' Class-level Dim makes this and the following fields Private. They keep their values for the
    ''' lifetime of the form instance.
    ''' </summary>
    Dim objUtilidades As Utilidades1
    Dim strValor1 As String
    ''' <summary>
    ''' With no As clause this field is typed Object. Any value can be stored in it, and member
    ''' calls on it are late-bound and checked only at run time.
    ''' </summary>
    Dim objValor
    Dim strValor2 As String
    ''' <summary>
    ''' Date defaults to its minimum value until it is assigned, so a check for "not set" must
    ''' compare against that value rather than Nothing.
    ''' </summary>
    Dim dtFecha As Date
    ''' <summary>
    ''' Long is 64-bit, so it holds values beyond the Integer range.
    ''' </summary>
    Dim lngValor As Long
    Dim strValor3 As String
    Dim strValor4 As String

    ' -- Hilo -- 
    Dim hiloProceso As Thread

    ' -- Timers control -- 
    Dim ciclosBotonActivacion As Integer ' Ciclos de tiempo para hacer disponible el botón de activación de servicio
    Dim ciclosAvisoCF As Integer ' Ciclos de tiempo para la visualización del aviso de CF expirada
    ''' <summary>
    ''' Boolean fields start as False, so the flag reads as not found until some code sets it.
    ''' </summary>
    Dim existePOSActivo As Boolean ' Existencia del archivo POSActivo.txt


#End Region

End Class
End Namespace
