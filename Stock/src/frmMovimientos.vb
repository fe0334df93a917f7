' A form kept as one shared instance, created on first use and reactivated afterwards.
' Construction builds the controls, resizes and colours the form, then sets AppState.DefaultLabel
' from the database connection string.
Imports Globals

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    Private Shared _formInstance As frmMovimientos
    Private _components As System.ComponentModel.IContainer

    Private TextoArticulo, TextoNomArticulo, TextoRefArticulo As String
    Private ActiveButtons As List(Of Button) = New List(Of Button)
    Public numDecimales As Integer = IntConstants.cdecimales(6076)

    Public Sub New()
        lanzarPrincipal()
    End Sub

#Region "Singleton"

    Public Shared ReadOnly Property Instance() As frmMovimientos
        Get
            If _formInstance Is Nothing Then
                ' The constructor calls lanzarPrincipal, so all setup happens on this first
                ' access; later accesses only reactivate the existing form.
                _formInstance = New frmMovimientos
            Else
                _formInstance.Activate()
            End If
            Return _formInstance
        End Get
    End Property

#End Region

    Public Sub lanzarPrincipal()


        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        ' This must follow InitializeComponent so the controls exist; it gets the form's designed
        ' size and the primary screen's working area.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        Dim micolor As New Redimensionar.Colorear(AppState.Database.conexion, AppState.Utilities.disco_num, AppState.Utilities.proc)
        micolor.ColorearFormulario(Me)

        ' The upper-cased connection string is tested in order and the first match wins; if
        ' neither matches, AppState.DefaultLabel keeps its previous value.
        If UCase(AppState.Database.conexion.ConnectionString).Contains(StringTable.cidioma(6417)) Then
            AppState.DefaultLabel = StringTable.cidioma(6458)
        ElseIf UCase(AppState.Database.conexion.ConnectionString).Contains(StringTable.cidioma(505)) Then
            AppState.DefaultLabel = StringTable.cidioma(552)
        End If

    End Sub

End Class
