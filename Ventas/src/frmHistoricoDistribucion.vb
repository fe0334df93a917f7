' Declares the state of a Windows Forms form: a database connection object, a utility helper, grid
' columns declared WithEvents, a wait dialog, a binding source, and several counters and flags.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Imports System.ComponentModel
Imports ServicioCorreos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

	Dim cBD As ConexionBD.ConexionBD
	Dim cUtilidad As Utilidades.Utilidades1
	Dim LlamadaDesdeMenuInferior As Boolean
	Dim NombreBD As String
	Dim Cargando As Boolean
	''' <summary>
	''' Because it is Shared, one reference of the form's own type exists for the whole class rather
	''' than one per instance, and it starts as Nothing.
	''' </summary>
	Private Shared _frm As frmHistoricoDistribucion

    Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets methods handle these columns' events through Handles clauses.
	''' </summary>
	Friend WithEvents estado As DataGridViewTextBoxColumn
	Friend WithEvents FacturaTicket As DataGridViewTextBoxColumn
	Friend WithEvents Eliminar As DataGridViewImageColumn
	Friend WithEvents Modificar As DataGridViewImageColumn

	Dim DtAlbaranesAsociados As DataTable
	Dim frmEsperaCount As Utilidades.frmEspera
	Dim posPuntero As Point
	Dim numReg As Integer
	Dim reg As Integer
	Dim codVenta As Long
	Dim opcionAnt As String
	Dim opcionAnt2 As String
	''' <summary>
	''' Because it is Friend, other code in the same assembly can read or set it, unlike the Dim
	''' fields, which are private.
	''' </summary>
	Friend NumVentaIndx As Long
	Private _bs As BindingSource
	Dim Id_FPago As Long
	Dim SelecCell As Boolean

End Class
