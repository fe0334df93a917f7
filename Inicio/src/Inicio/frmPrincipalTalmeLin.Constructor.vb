' Sets up the main form: the constructor builds the designer controls, records the installation
' type if none is stored, applies permissions, colours the form and rescales it to the primary
' screen's working area, then shows the company logo. The access-levels button is measured before
' the rescale and restored after it, so it keeps its designer size. Dispose releases the designer
' components.
Imports System.Data.OleDb
Imports System.IO

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private cClienteAEliminar As Integer = 0
    Private cRazonClienteSolverFacturasAEliminar As String = "Tienda.Cliente_Solver_Facturas"
    Private cbConsecutivo As String = ""
    Private clUltimaEmision As Long = 0
    Private csXMLActivo As String = ""
    Private cLogoEmpresa As String = ""
    ''' <summary>
    ''' Colours are held as ARGB integers: opaque white here is -1, and opaque black below is
    ''' -16777216.
    ''' </summary>
    Private ccolorFondo As Integer = System.Drawing.Color.FromArgb(255, 255, 255, 255).ToArgb
    Private ccolorTitulo As Integer = System.Drawing.Color.FromArgb(255, 0, 0, 0).ToArgb
    Private mNavegadorAbierto As Boolean = False

    Public Sub New(ByVal con As OleDbConnection)
        InitializeComponent()
        Dim tamañoNivelesAcceso As Size
        Dim oRedimensionar As Redimensionar.Redimensionar
        Dim oColorear As Redimensionar.Colorear
        CargarDatosTipoPrograma()
        Dim oPermisos As New ControlPermisos("", con, Globales.NumeroEmpresa, Globales.NumeroIdioma)
        oPermisos.AplicarPermisos()
        tamañoNivelesAcceso = cmdNivelesAcceso.Size
        oRedimensionar = New Redimensionar.Redimensionar()
        oColorear = New Redimensionar.Colorear(con, Globales.NumeroEmpresa, Globales.NumeroIdioma)
        oColorear.ColorearFormulario(Me)
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        cmdNivelesAcceso.Size = tamañoNivelesAcceso
        CargarLogoEmpresa()
    End Sub

    ''' <summary>
    ''' Writes the program type only when the first row's field is empty, storing the text of
    ''' ct_SolverFacturas. If there are no rows or a value is already present, nothing is written.
    ''' It uses Globales.Conexion, not the connection passed to the constructor.
    ''' </summary>
    Public Sub CargarDatosTipoPrograma()

        Dim TipoPrograma As String = ct_SolverFacturas.Text
        Dim sSQL As String = "Datos_Emisor.Tipo_Instalacion"
        Dim mdaUpdate As New OleDbDataAdapter(sSQL, Globales.Conexion)
        Dim dTable As New DataTable
        mdaUpdate.Fill(dTable)
        Dim mdrReader As DataTableReader = dTable.CreateDataReader
        If mdrReader.Read Then
            If mdrReader("Datos_Emisor.Tipo_Instalacion").ToString.Length = 0 Then
                ' Single quotes in the text are replaced before it is joined into the command.
                Dim cmdSaveDas As New OleDbCommand("Datos_Emisor.GrabarTipoInstalacion" + Replace(TipoPrograma, "'", "Datos_Emisor.GrabarTipoInstalacionComa") + "'", Globales.Conexion)
                cmdSaveDas.ExecuteNonQuery()
                cmdSaveDas.Dispose()
            End If
        End If
        mdrReader.Close()

    End Sub

    ''' <summary>
    ''' The logo is cleared and hidden first, so a stale image never stays on screen. On Error
    ''' Resume Next lets a failing step be skipped without leaving the form.
    ''' </summary>
    Private Sub CargarLogoEmpresa()
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim sSQL As String = "Datos_Emisor.SQLFichaEmisorLogo"
        ' The store filter is added only inside the client filter. With idCliente 5 and tienda 3,
        ' both are appended; with idCliente -1, the base query is used whatever tienda holds.
        If Globales.Sesion.idCliente > -1 Then
            sSQL = sSQL + "Datos_Emisor.SQLFichaEmisorLogoCliente" + CStr(Globales.Sesion.idCliente)
            If Globales.Sesion.tienda > -1 Then
                sSQL = sSQL + "Datos_Emisor.SQLFichaEmisorLogoTienda" + CStr(Globales.Sesion.tienda)
            End If
        End If
        Dim mdrReader As DataTableReader = Globales.Sesion.ConsultaBD_DataTableReader(sSQL)
        If mdrReader IsNot Nothing AndAlso mdrReader.Read Then
            ' A null value becomes an empty string.
            cLogoEmpresa = IIf(IsDBNull(mdrReader("Datos_Var_AdmonPV.TextoPrintBodyFactura_fp")), "", mdrReader("Datos_Var_AdmonPV.TextoPrintBodyFactura_fp"))
            If File.Exists(Application.StartupPath & "NivelesAcceso.ClipartLogos" & mdrReader("Datos_Emisor.AliasClipart")) Then
                Bandera.Load(Application.StartupPath & "NivelesAcceso.ClipartLogos" & mdrReader("Datos_Emisor.AliasClipart"))
                Bandera.Visible = True
            End If
        End If
        ' Restores normal error raising.
        On Error GoTo 0
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs in Finally even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
