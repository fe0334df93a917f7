''' <summary>
''' Shows a fixed list of sample error codes and descriptions in a grid on a themed window sized to
''' the screen. The constructor stores the connection from the ConexionNet argument in con, and then
''' lanzarPrincipal builds the controls. It applies the theme colors through ColorearNet and scales
''' the form to the primary screen. On Load the background takes the theme's bar color and
''' cargarGrid fills the rows; the exit button closes the form.
''' </summary>
Public Class frmListaErrores
    Dim col As ColorearNet
    Private _porcentaje_ancho As Double
    Private _porcentaje_alto As Double
    Public Sub New(ByVal bd As ConexionNet)
        ' con must be set before lanzarPrincipal, because the ColorearNet created there is built
        ' from it.
        con = bd._conexion

        lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()

        ' The coloring object is tagged with the assembly name, a space, and this form's full type
        ' name.
        col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " " & Me.GetType.ToString)
        col.ColorearFormulario(Me)

        ' Scales the form from its designer width and height to the primary screen's working area,
        ' which leaves out the taskbar.
        tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    ''' <summary>
    ''' col already exists here, since the constructor runs before Load.
    ''' </summary>
    Private Sub frmListaErrores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Pinto el fondo como el Tema
        Me.BackColor = col.ObtenerColor_Barras
        cargarGrid()
    End Sub


    Public Sub cargarGrid()
        ' Rows.Add returns the new row's index, which is then used to fill that row's cells; the
        ' grid needs columns named Codigo and Descripcion. cargarGrid appends and never clears, so
        ' calling it twice lists each entry twice.
        Dim incre As Integer = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-231 - Doc. intracomunitaria con N.I.F. erróneo."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-333 - Nº Factura no informado."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-445 - Operación no imponible con NIF español."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-462 - El tipo de IVA (%) de una línea de factura no se corresponde con la fecha de la operación."


        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-29-E-1020 - NIF / CIF no informado ."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-29-E-2012 - El Tipo de Factura no indicado no se corresponde con el identificador fiscal del tercero."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "E-29-E-9108 - La Razon Social del receptor no coincide con la entrada en el censo del identificador fiscal informado por el emisor."

        incre = grid_Facturas.Rows.Add()
        grid_Facturas.Rows(incre).Cells("Codigo").Value = "B-00000000"
        grid_Facturas.Rows(incre).Cells("Descripcion").Value = "W-84019 - El destinatario de la factura deberá ser quien figure en el contrato."
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub


End Class
