' Provides one shared instance of the main products form, sized to the screen and colored when it
' is set up, and may add a column to the printer table before use. Instance creates the form on
' first access and only activates it afterwards. ConfigureForm reads the connection and utilities
' fields, so those must be set before it runs. It chooses the mode from the connection string and
' calls UpdateLocalDatabase unless permission was granted.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Dcalraciones"

    'Declaración de la BD
    'Declaración del redimensionador
    'Declaración del colorear
    'Declaracion de la utilidades

    'Requerido por el Diseñador de Windows Forms

#End Region

#Region "Objetos"
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _empAcceso As PermisosEmpleado.PermisosEmpleado, _vieneCaja As Boolean,
                                    Optional _EsProductoElaborado As Boolean = False) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empAcceso, _vieneCaja, _EsProductoElaborado)
            Else
                ' When a form already exists, the arguments passed here are ignored and the
                ' existing window is only brought to the front.
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

#End Region

#Region "Carga_inicial"
    Private Sub ConfigureForm()
        InitializeComponent()
        _resizer = New Redimensionar.Redimensionar()
        ' Scales the controls from the form's designed size to the primary screen's working area.
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'Colorear
        _colorScheme = New Redimensionar.Colorear(_dbConnection.conexion, _utilities.disco_num, _utilities.proc)
        _colorScheme.ColorearFormulario(Me)

        ' Without the user marker the mode becomes s_DBO. With it, either listed marker also
        ' grants permission, which skips the database update below.
        If Not LCase(_dbConnection.conexion.ConnectionString).Contains(s_User_Id) Then
            _appMode = s_DBO
        ElseIf LCase(_dbConnection.conexion.ConnectionString).Contains(s_Demonstration) Or LCase(_dbConnection.conexion.ConnectionString).Contains(s_Villa) Then
            _hasPermission = True
            _appMode = s_DBO
        End If

        If Not _hasPermission Then UpdateLocalDatabase()
    End Sub

    Private Sub UpdateLocalDatabase()
        Dim oDT As DataTable = Nothing
        ' Errors here are ignored so that a failing query or ALTER does not stop form loading.
        On Error Resume Next

        oDT = _dbConnection.ConsultaBD_DataTable("select *from IMPRESORAS")

        ' The column is added only when it is missing, so later runs leave the table unchanged.
        If Not oDT.Columns.Contains("IMPESP32") Then
            _dbConnection.GrabacionBD("ALTER TABLE IMPRESORAS ADD IMPESP32 BIT DEFAULT(0)")
            Dim strQuery As String = "UPDATE IMPRESORAS SET IMPESP32 = 0 "
            _dbConnection.Update_BD_Local("UPDATE IMPRESORAS SET IMPESP32 = 0 ", strQuery, "")
        End If
        On Error GoTo 0
    End Sub

#End Region

    Private Sub ToggleButtonColor(sender As Object, e As EventArgs) Handles tmrResaltoBoton.Tick
        ' Each tick alternates the button between the focus color and the exit button's color,
        ' making it flash.
        If cmdComponentes.BackColor = cmdSalir.BackColor Then
            cmdComponentes.BackColor = _colorScheme.ObtenerColor_Foco
        Else
            cmdComponentes.BackColor = cmdSalir.BackColor
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is released only on explicit disposal, not during
            ' finalization.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
