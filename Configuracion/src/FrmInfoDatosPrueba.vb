' A dialog that lets the user either keep the installed sample data or wipe it from the local
' database. It is normally obtained through the shared Instance accessor. Construction runs
' ColorearForm, which builds and rescales the controls, reads the connection string to choose a
' mode, and applies colours. cmdEliminarDatosPrueba deletes a fixed list of tables, reseeds
' Registros and sets EliminarDatosPrueba, which makes cmd_Salir close with DialogResult.OK instead
' of Cancel. Closing the form clears the shared instance, so the accessor builds a fresh form next
' time.
Imports ConexionBD.ConexionBD

Public Class FrmInfoDatosPrueba
    Private DatabaseConnection As ConexionBD.ConexionBD
    Private _Utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Starts as "TrabajoROOT" and becomes "TrabajoROOTA" when ColorearForm finds "datatrabajosdb"
    ''' or "datatrabajosadb" in the connection string.
    ''' </summary>
    Private conexion As String = "TrabajoROOT"
    ''' <summary>
    ''' Set to "DATOS INSTALADOS B" by ColorearForm for the "datatrabajosdytextosb" connection; the
    ''' deletion routine compares against that text to decide whether to also clear Clientes and
    ''' CajasClientes.
    ''' </summary>
    Private inicio As String = "DATOS INSTALADOS"
    ''' <summary>
    ''' Becomes True only at the end of cmdEliminarDatosPrueba_Click and decides the DialogResult
    ''' returned by cmd_Salir.
    ''' </summary>
    Private EliminarDatosPrueba As Boolean = False

    ''' <summary>
    ''' Both fields are assigned before ColorearForm runs, because it reads the connection string
    ''' and the disco_num and proc values of _Utilidades.
    ''' </summary>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        Me.DatabaseConnection = _bd
        Me._Utilidades = _ut

        ColorearForm()
    End Sub

    ''' <summary>
    ''' Takes its connection from AbrirConexion before ColorearForm, which needs DatabaseConnection
    ''' to be set already.
    ''' </summary>
    Sub New()
        DatabaseConnection = AbrirConexion()

        ColorearForm()
    End Sub

    ''' <summary>
    ''' Holds the one live form; FormClosing resets it to Nothing.
    ''' </summary>
    Private Shared _mInstance As FrmInfoDatosPrueba

    ''' <summary>
    ''' The arguments are used only when no form exists yet; an existing form is activated and
    ''' returned with its original connection and utilities.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As FrmInfoDatosPrueba
        Get
            If _mInstance Is Nothing Then
                _mInstance = New FrmInfoDatosPrueba(_bd, _ut)
            Else
                _mInstance.Activate()
            End If

            Return _mInstance
        End Get
    End Property

    ''' <summary>
    ''' Calls InitializeComponent itself, so every constructor gets its controls from here, followed
    ''' by resizing, mode detection, colouring and CargarIdioma, in that order.
    ''' </summary>
    Private Sub ColorearForm()

        InitializeComponent()

        Dim R As New Redimensionar.Redimensionar

        ' Scales the form from its designed size to the working area of the primary screen.
        R.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' The connection string is lower-cased, so the match ignores case; if it contains both a
        ' first-branch name and "datatrabajosdytextosb", only the first branch applies and inicio
        ' keeps its default.
        If LCase(DatabaseConnection.conexion.ConnectionString).Contains("datatrabajosdb") Or LCase(DatabaseConnection.conexion.ConnectionString).Contains("datatrabajosadb") Then
            conexion = "TrabajoROOTA"
        ElseIf LCase(DatabaseConnection.conexion.ConnectionString).Contains("datatrabajosdytextosb") Then
            inicio = "DATOS INSTALADOS B"
        End If

        Dim color As New Redimensionar.Colorear(DatabaseConnection.conexion, _Utilidades.disco_num, _Utilidades.proc)
        color.ColorearFormulario(Me)

        CargarIdioma()
    End Sub

    ''' <summary>
    ''' Closes with OK only after the deletion has completed, otherwise with Cancel, so the caller
    ''' can tell whether the sample data was removed.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        If EliminarDatosPrueba Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()

    End Sub

    Private Sub FrmInfoDatosPrueba_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Clearing the shared field here means the next Instance call creates a new form rather
        ' than activating a disposed one.
        _mInstance = Nothing

    End Sub

    ''' <summary>
    ''' Fills a white-to-BackColor vertical gradient starting at (50, 20) and spanning the panel's
    ''' full width and height. The strip left of x = 50 and above y = 20 keeps the plain BackColor.
    ''' </summary>
    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

        Dim posY As Integer = 20
        Dim posX As Integer = 50
        Dim Anchura As Integer = sender.Width()
        Dim Altura As Integer = sender.Height()

        Dim color_inicio As System.Drawing.Color = Color.White
        Dim color_fin As System.Drawing.Color = Panel3.BackColor
        Dim d As New Drawing2D.LinearGradientBrush(New Point(posX, posY), New Point(posX, posY + Altura), color_inicio, color_fin)
        e.Graphics.FillRectangle(d, posX, posY, Anchura, Altura)
        ' The brush is disposed right away because each repaint creates a new one.
        d.Dispose()

        posY += Altura + 10
    End Sub

    ''' <summary>
    ''' Records the client data entry without deleting anything, then closes with Cancel.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'Insertamos registro de información del cliente
        DatabaseConnection.Insert_BD_Local("Registros", "Datos cliente", "")

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub FrmInfoDatosPrueba_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Panel3.Top = Panel1.Height + 0
        ' Stacks the panels: with Panel1 at height 60 and Panel3 at height 200, Panel3.Top becomes
        ' 60 and Panel2.Top becomes 264, a 4-pixel gap.
        Panel2.Top = Panel3.Height + Panel1.Height + 4

    End Sub

    ''' <summary>
    ''' Runs the whole wipe synchronously in the click handler, advancing pgbEliminando with fixed
    ''' milestones rather than a computed percentage.
    ''' </summary>
    Private Sub cmdEliminarDatosPrueba_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEliminarDatosPrueba.Click

        ' Both action buttons are hidden first so the wipe cannot be started again or combined
        ' with Button1, and Panel5 with the progress bar is shown in their place.
        cmdEliminarDatosPrueba.Visible = False
        Button1.Visible = False
        Panel5.Visible = True

        ' Every table here is called with an empty second argument; the only call with a condition
        ' is TipoAveria, which passes "Predeterminado = 0".
        DatabaseConnection.Delete_BD_Local("Tareas", "")
        pgbEliminando.Value = 5
        DatabaseConnection.Delete_BD_Local("Trabajos", "")
        Dim nreg_pt As Integer = DatabaseConnection.Delete_BD_Local("PedidosTrabajos", "")
        pgbEliminando.Value = 10
        DatabaseConnection.Delete_BD_Local("LineasTrabajos", "")
        Dim nreg_at As Integer = DatabaseConnection.Delete_BD_Local("AyudasTrabajos", "")
        pgbEliminando.Value = 12
        DatabaseConnection.Delete_BD_Local("LineasTrabajosCostes", "")
        Dim nreg_ltf As Integer = DatabaseConnection.Delete_BD_Local("LineasTrabajosFacturas", "")
        pgbEliminando.Value = 15
        Dim reg_tmp As Integer
        reg_tmp = DatabaseConnection.Delete_BD_Local("LineasAlbaran", "")
        DatabaseConnection.Delete_BD_Local("TrabajosPoblaciones", "")
        pgbEliminando.Value = 18
        DatabaseConnection.Delete_BD_Local("LineasIncidenciasClientes", "")
        pgbEliminando.Value = 20
        Dim nreg_prov As Integer = DatabaseConnection.Delete_BD_Local("TareasProveedores", "")
        pgbEliminando.Value = 22
        DatabaseConnection.Delete_BD_Local("LineasAlbaranProveedores", "")
        pgbEliminando.Value = 25
        Dim nreg_lf As Integer = DatabaseConnection.Delete_BD_Local("LineasFacturas", "")
        pgbEliminando.Value = 28
        Dim nreg_lp As Integer = DatabaseConnection.Delete_BD_Local("LineasPresupuestos", "")
        pgbEliminando.Value = 30
        Dim nreg_tprov As Integer = DatabaseConnection.Delete_BD_Local("TrabajosProveedores", "")
        DatabaseConnection.Delete_BD_Local("LineasPedidos", "")
        pgbEliminando.Value = 32
        DatabaseConnection.Delete_BD_Local("PresupuestosProveedores", "")
        Dim _c_prov As Integer = DatabaseConnection.Delete_BD_Local("Proveedores", "")
        ' Only in the B mode detected by ColorearForm are Clientes and CajasClientes also deleted;
        ' in the other modes those tables are left untouched.
        If Me.inicio = "DATOS INSTALADOS B" Then
            DatabaseConnection.Delete_BD_Local("Clientes", "")
            DatabaseConnection.Delete_BD_Local("CajasClientes", "")
        End If
        Dim ncp As Integer = DatabaseConnection.Delete_BD_Local("CajasProveedores", "")
        Dim u As Integer = DatabaseConnection.Delete_BD_Local("LineasPresupuesto", "")
        pgbEliminando.Value = 35
        DatabaseConnection.Delete_BD_Local("Presupuestos", "")
        pgbEliminando.Value = 38
        Dim nreg_lap As Integer = DatabaseConnection.Delete_BD_Local("LineasAlbaranPresupuesto", "")
        pgbEliminando.Value = 40
        Dim nr_factura As Integer = DatabaseConnection.Delete_BD_Local("Facturas", "")
        pgbEliminando.Value = 42
        DatabaseConnection.Delete_BD_Local("FacturasEmitidas", "")
        pgbEliminando.Value = 45
        Dim reg_Albaran As Integer = DatabaseConnection.Delete_BD_Local("Albaranes", "")
        pgbEliminando.Value = 48
        DatabaseConnection.Delete_BD_Local("Oficios", "")
        pgbEliminando.Value = 50
        Dim nreg_ct As Integer = DatabaseConnection.Delete_BD_Local("CentrosTrabajo", "")
        pgbEliminando.Value = 52
        Dim nreg_cg As Integer = DatabaseConnection.Delete_BD_Local("CentrosGestores", "")
        Dim nreg_di As Integer = DatabaseConnection.Delete_BD_Local("DocumentosIncidencias", "")
        DatabaseConnection.Delete_BD_Local("DocumentosIncidenciasClientes", "")
        pgbEliminando.Value = 55
        DatabaseConnection.Delete_BD_Local("Clientes_Central", "")
        pgbEliminando.Value = 58
        DatabaseConnection.Delete_BD_Local("Registros", "")
        pgbEliminando.Value = 60
        Dim nreg_cc As Integer = DatabaseConnection.Delete_BD_Local("CajasCentros", "")
        DatabaseConnection.Delete_BD_Local("Centros", "")
        pgbEliminando.Value = 62
        Dim n_v As Integer = DatabaseConnection.Delete_BD_Local("Vehiculos", "")
        DatabaseConnection.Delete_BD_Local("Cajas", "")
        pgbEliminando.Value = 65
        Dim nreg_av As Integer = DatabaseConnection.Delete_BD_Local("Averias", "")
        Dim nreg_hk As Integer = DatabaseConnection.Delete_BD_Local("HistoricoKmMantenimientosVehiculos", "")
        pgbEliminando.Value = 68
        DatabaseConnection.Delete_BD_Local("Incidencias_Vehiculos", "")
        DatabaseConnection.Delete_BD_Local("AveriasVehiculos", "")
        pgbEliminando.Value = 70
        Dim nreg_lmv As Integer = DatabaseConnection.Delete_BD_Local("LineasMantenimientosVehiculos", "")
        pgbEliminando.Value = 72
        DatabaseConnection.Delete_BD_Local("LineasHorasTrabajadas", "")
        pgbEliminando.Value = 75
        DatabaseConnection.Delete_BD_Local("MantenimientosVehiculos", "")
        ' The only call with a condition, "Predeterminado = 0", instead of an empty one.
        Dim nreg_ta As Integer = DatabaseConnection.Delete_BD_Local("TipoAveria", "Predeterminado = 0")
        pgbEliminando.Value = 78
        DatabaseConnection.Delete_BD_Local("Agendas", "")
        pgbEliminando.Value = 80
        Dim nl As Integer = DatabaseConnection.Delete_BD_Local("LineasAyudas", "")
        Dim nreg_lcd As Integer = DatabaseConnection.Delete_BD_Local("LineasClientesDocumentos", "")
        ' The bar stops at 98 while Registros, emptied earlier in the sequence, is refilled below.
        pgbEliminando.Value = 98
        'Insertamos registro de información del cliente
        DatabaseConnection.Insert_BD_Local("Registros", "Datos cliente", "")
        ' Together with the "Datos cliente" row above, Registros receives fourteen rows: "Datos
        ' cliente" and "Datos registro 2" to "Datos registro 14".
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 2", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 3", "")
        Dim nreg_ins4 As Integer = DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 4", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 5", "")
        Dim nreg_ins6 As Integer = DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 6", "")
        Dim nreg_ins7 As Integer = DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 7", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 8", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 9", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 10", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 11", "")
        Dim nreg_ins12 As Integer = DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 12", "")
        Dim nreg_ins13 As Integer = DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 13", "")
        DatabaseConnection.Insert_BD_Local("Registros", "Datos registro 14", "")

        ' Progress reaches 100 only after all deletes and inserts have returned.
        pgbEliminando.Value = 100
        Me.Label3.Text = "Se han eliminado todos los datos."
        ' From here on, leaving through cmd_Salir returns DialogResult.OK.
        Me.EliminarDatosPrueba = True
        ' The ampersand makes C the access key of the relabelled exit button.
        Me.cmd_Salir.Text = "&Cerrar"
    End Sub
End Class
