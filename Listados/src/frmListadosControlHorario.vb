' Hosts a single-instance window that produces two time-tracking reports. Each report first has
' the user pick an employee through Control_Horario.frmEmpleados. It then fills a GenerarListado
' with that employee's code and a date range, and runs one of its build methods on a background
' thread. The UI keeps pumping messages behind a wait window until that thread ends. The first
' report takes its range from frmFechas and shows listaResultado in frmGrafico_Nube; the second
' covers a whole calendar month taken from the year and month combo boxes, and opens frmGrafico
' only when comprobarSiHayDatos finds rows. The shared instancia field is cleared on FormClosing,
' so the next Instance call builds a fresh form.
Imports System.IO
Imports System.Threading

Public Class frmListadosControlHorario
    Dim frm_Utilidades1 As Utilidades.Utilidades1
    Dim frm_Colorear As Redimensionar.Colorear
    Dim NombreBD As String
    ''' <summary>
    ''' Holds the single open form; Instance sets it and frmListados_Close resets it to Nothing, so
    ''' a closed form is never reactivated.
    ''' </summary>
    Private Shared instancia As frmListadosControlHorario
    ''' <summary>
    ''' Muestra el Formulario exclusivamente una vez
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmListadosControlHorario
        Get
            ' The arguments are used only when no form exists yet; later calls ignore _bd and _ut
            ' and just bring the existing window to the front.
            If instancia Is Nothing Then
                instancia = New frmListadosControlHorario(_bd, _ut)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Dim frm_ConexionBD As ConexionBD.ConexionBD
    Dim frmEspera As Utilidades.frmEspera
    Dim listado1 As GenerarListado
    ''' <summary>
    ''' listado1 and hilo are replaced on every report request; the wait loops read listado1 only
    ''' after hilo is no longer alive.
    ''' </summary>
    Dim hilo As Thread
    '*********************************************************
    '************************ CONSTRUCTORES
    '*********************************************************
    'Constructor normal
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        frm_ConexionBD = _bd
        frm_Utilidades1 = _ut

        ' inciarFormulario reads frm_ConexionBD and frm_Utilidades1, so both fields must be
        ' assigned before this call.
        Me.inciarFormulario()
    End Sub
    Public Sub New()
        frm_ConexionBD = ConexionBD.ConexionBD.AbrirConexion()

        ' The controls are built only when the connection opened. A failure in AbrirConexion is
        ' passed on to the caller.
        If frm_ConexionBD IsNot Nothing AndAlso frm_ConexionBD.conexion.State = ConnectionState.Open Then
            frm_Utilidades1 = New Utilidades.Utilidades1(frm_ConexionBD.conexion, A.Cadenas.Obtener(14822), A.Cadenas.Obtener(14843), A.Cadenas.Obtener(14880), Application.StartupPath)
            Me.inciarFormulario()
        End If
    End Sub


    '*********************************************************
    '************************ FUNCIONES DEL FORMULARIO
    '*********************************************************
    Dim demo As Boolean = False
    Dim ContraseñaMD5 As String = A.Cadenas.Obtener(14175)

    ''' <summary>
    ''' InitializeComponent runs first because the resizing, coloring and flag loading that follow
    ''' all work on the form's controls.
    ''' </summary>
    Private Sub inciarFormulario()
        InitializeComponent()
        '****************************************'
        NombreBD = obtenerNombreBD()
        '****************************************'
        'Redimensionar el formulario
        Dim frm_Redimensionar As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        frm_Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        frm_Colorear = New Redimensionar.Colorear(frm_ConexionBD.conexion, frm_Utilidades1.disco_num, frm_Utilidades1.proc)
        frm_Colorear.ColorearFormulario(Me)

        ' Si la base de datos es una demo
        If LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(8690)) = False Then
            demo = True
        ElseIf LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(3085)) Or
            LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(3094)) Or
            LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(3149)) Then
            demo = True
        End If

        If frm_ConexionBD.conexion.ConnectionString.Contains(A.Cadenas.Obtener(3256)) Then

        End If

        cargarImagen()

    End Sub

    ''' <summary>
    ''' Keeps the data source's file name up to the first configured separator. When the connection
    ''' string contains either of two other substrings, the connection's Database name is used
    ''' instead. The result is always upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        ' Split returns at least one element, so index 0 is valid even without the separator, in
        ' which case the whole file name is kept.
        nombreBD = Split(Path.GetFileName(frm_ConexionBD.conexion.DataSource), A.Cadenas.Obtener(8727))(0)

        If LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(3085)) Or
            LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(8730)) Then
            nombreBD = frm_ConexionBD.conexion.Database
        End If
        Return UCase(nombreBD)
    End Function
    Private Sub cargarImagen()

        ' Any failure below, such as an empty query result or an unloadable image, is skipped
        ' silently and leaves the flag hidden.
        On Error Resume Next
        ' The flag is cleared and hidden first, so it becomes visible only when a matching image
        ' file is found.
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim consultaBandera As String = A.Cadenas.Obtener(8745)
        ' The query is narrowed by client only when idCliente is non-negative, and by store only
        ' when both ids are non-negative; a store id on its own is ignored.
        If frm_ConexionBD.idCliente > -1 Then
            consultaBandera += A.Cadenas.Obtener(8814) & frm_ConexionBD.idCliente

            If frm_ConexionBD.tienda > -1 Then
                consultaBandera += A.Cadenas.Obtener(8849) & frm_ConexionBD.tienda
            End If
        End If

        Dim dtbc As DataTableReader = frm_ConexionBD.ConsultaBD_DataTableReader(consultaBandera)
        If dtbc.Read() Then

            ' The path is StartupPath, a fixed subpath and a file name taken from the first row;
            ' any other rows are never read.
            If File.Exists(Application.StartupPath + A.Cadenas.Obtener(8874) & dtbc(A.Cadenas.Obtener(8907))) Then
                Bandera.Load(Application.StartupPath + A.Cadenas.Obtener(8874) & dtbc(A.Cadenas.Obtener(8907)))
                Bandera.Visible = True
            End If
        End If
        dtbc.Close()

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Both combo boxes are filled here, before cmdAceptarXTipo_Click can read them.
    ''' </summary>
    Private Sub frmListadosControlHorario_Load(sender As Object, e As EventArgs) Handles Me.Load
        cargarAnyos()
        cargarMeses()
    End Sub

    Private Sub cargarMeses()
        cbMeses.Items.Clear()

        ' Item index i-1 holds month i; cmdAceptarXTipo_Click relies on this when it adds 1 to
        ' SelectedIndex.
        For i = 1 To 12 Step 1
            cbMeses.Items.Add(MonthName(i, False))
        Next

        Dim mesactual As Integer = Date.Now.Month

        ' Preselects the current month: in March, Month is 3 and index 2 is selected.
        cbMeses.SelectedIndex = mesactual - 1

    End Sub

    Private Sub cargarAnyos()
        Dim consulta As String
        consulta = A.Cadenas.Obtener(15624)

        consulta &= A.Cadenas.Obtener(15800)

        Dim dtAnyos As DataTable = frm_ConexionBD.ConsultaBD_DataTable(consulta)

        ' With no rows the combo box stays unbound, so SelectedIndex remains -1 and
        ' cmdAceptarXTipo_Click shows a message instead of running.
        If dtAnyos.Rows.Count > 0 Then
            cbAnyo.DataSource = dtAnyos
            ' cbAnyo.Text is later converted with CInt, so this display column must hold a numeric
            ' year.
            cbAnyo.DisplayMember = A.Cadenas.Obtener(15897)
        Else
        End If

    End Sub


    ''' <summary>
    ''' Serves both btnListadoFichar and Button3, and hides the other report's buttons. The clicked
    ''' button's text is read late-bound through sender and passed to frmFechas.
    ''' </summary>
    Private Sub btnListadoFichar_Click(sender As Object, e As EventArgs) Handles btnListadoFichar.Click, Button3.Click
        btnListadoEstadistica.Visible = False
        Button4.Visible = False

        Dim frm_Empleados As New Control_Horario.frmEmpleados(frm_ConexionBD, frm_Utilidades1)
        If frm_Empleados.ShowDialog = Windows.Forms.DialogResult.OK Then 'Busca los empleados en Control Horario 

            'Fecha desde hasta
            Dim fechas As frmFechas = New frmFechas(frm_ConexionBD, frm_Utilidades1, sender.text, False, demo, False, False)

            If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The -1 start value is always replaced by the chosen employee's code before use.
                Dim codFiltroEmpleados As Integer = -1
                Dim empleado As Control_Horario.Empleado = frm_Empleados.Valor
                codFiltroEmpleados = empleado.codigo

                listado1 = New GenerarListado(frm_ConexionBD)
                listado1.filtroempleados = A.Cadenas.Obtener(3982)
                listado1.codfiltroempleados = codFiltroEmpleados
                listado1.desde = fechas.FechaInicio
                listado1.hasta = fechas.FechaFin

                '------------------------------
                hilo = New Thread(AddressOf listado1.CrearListadoControlHorarioTotalizado)
                hilo.Start()
                MostrarEspera(True)
                Dim ejecucionHilo As Boolean = True
                ' The report is built on hilo while this loop keeps the UI responsive with DoEvents.
                ' The wait window is closed once, when the thread is no longer alive, and the
                ' results are read only after that.
                Do
                    ejecucionHilo = hilo.IsAlive
                    System.Windows.Forms.Application.DoEvents()
                    If ejecucionHilo = False Then
                        MostrarEspera(False)
                    End If

                Loop Until ejecucionHilo = False

                '-----------------------------

                If listado1.listaResultado.Count > 0 Then
                    ' Reached only when the build produced at least one row, and that list becomes
                    ' the viewer's data.
                    Dim informe As frmGrafico_Nube = New frmGrafico_Nube
                    informe.tabla = listado1.listaResultado
                    informe.ReportViewer1.LocalReport.ReportEmbeddedResource = A.Cadenas.Obtener(15906)
                    informe.Show()
                Else
                    ' The no-data frame stays up until the first tick of tmrNoHayDatos hides it.
                    frNoHayDatos.Visible = True
                    tmrNoHayDatos.Enabled = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' True always creates a new wait window, and False closes the current one. Each report loop
    ''' makes exactly one True call before its single False call.
    ''' </summary>
    Private Sub MostrarEspera(ByVal mostrar As Boolean)
        If mostrar Then
            frmEspera = New Utilidades.frmEspera(A.Cadenas.Obtener(87))
            frmEspera.Show()
        Else
            frmEspera.Cerrar()
        End If

    End Sub

    ''' <summary>
    ''' The printer name is changed only for a non-empty impresora; otherwise the viewer keeps its
    ''' default printer.
    ''' </summary>
    Private Sub mostrarListado(ByVal nombreListado As String, Optional impresora As String = "")
        If comprobarSiHayDatos() Then
            Dim ventanaInforme As frmGrafico = New frmGrafico()
            ventanaInforme.ReportViewer1.LocalReport.ReportEmbeddedResource = nombreListado
            If impresora.Length > 0 Then
                ventanaInforme.ReportViewer1.PrinterSettings.PrinterName = impresora
            End If
            ventanaInforme.Show()
        Else
            frNoHayDatos.Visible = True
            tmrNoHayDatos.Enabled = True
        End If
    End Sub
    Private Function comprobarSiHayDatos() As Boolean
        Dim result As Boolean = False

        ' Opens a separate OleDb connection, not frm_ConexionBD, whose string combines StartupPath
        ' with fixed text, or is a fixed string when the main connection string contains the
        ' provider substring.
        Dim cadenaConexion As String = A.Cadenas.Obtener(12929) + Application.StartupPath + A.Cadenas.Obtener(13022)
        If LCase(frm_ConexionBD.conexion.ConnectionString).Contains(A.Cadenas.Obtener(13111)) Then 'busca el proveedor en caso de oleDbConnection
            cadenaConexion = A.Cadenas.Obtener(13130)
        End If
        Dim oleDbConnection1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadenaConexion)
        oleDbConnection1.Open()

        Dim sqlDa_Lineas As String = A.Cadenas.Obtener(13356)

        Dim DataAdapter_Lineas As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlDa_Lineas, oleDbConnection1)

        'Creamos el DataTable 
        Dim DataTable_Lineas As DataTable = New DataTable

        DataAdapter_Lineas.Fill(DataTable_Lineas)

        Dim DataTableReader As DataTableReader = DataTable_Lineas.CreateDataReader()

        ' Only the first row's count column is checked; an empty result or a count of zero gives
        ' False.
        If DataTableReader.Read = True Then
            If DataTableReader(A.Cadenas.Obtener(13439)) > 0 Then
                result = True
            End If
        End If

        DataTableReader.Close()
        oleDbConnection1.Close()

        Return result
    End Function


    ''' <summary>
    ''' Serves btnListadoEstadistica and Button4: hides the other report's buttons and shows
    ''' frSeleccion.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles btnListadoEstadistica.Click, Button4.Click
        btnListadoFichar.Visible = False
        Button3.Visible = False
        Me.frSeleccion.Visible = True
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmListados_Close(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared field lets the next Instance call create a new form instead of
        ' activating this closed one.
        instancia = Nothing
    End Sub


    Private Sub cmdAceptarXTipo_Click(sender As Object, e As EventArgs) Handles cmdAceptarXTipo.Click

        ' Both selections are required before the month range can be built; either missing one
        ' shows a message and stops.
        If cbAnyo.SelectedIndex() = -1 Then
            MsgBox(A.Cadenas.Obtener(15983), vbInformation, A.Cadenas.Obtener(16030))
            Return
        End If

        If cbMeses.SelectedIndex() = -1 Then
            MsgBox(A.Cadenas.Obtener(16079), vbInformation, A.Cadenas.Obtener(16030))
            Return
        End If

        Dim frmEmpleados As New Control_Horario.frmEmpleados(frm_ConexionBD, frm_Utilidades1)
        If frmEmpleados.ShowDialog = Windows.Forms.DialogResult.OK Then 'Busca los empleados en Control Horario 

            Dim codFiltroEmpleados As Integer = -1
            Dim empleado As Control_Horario.Empleado = frmEmpleados.Valor
            codFiltroEmpleados = empleado.codigo
            ' The title joins first name, surnames, month text and year text, with fixed
            ' separators between them.
            Dim TituloListado As String = empleado.nombre & A.Cadenas.Obtener(3947) & empleado.apellidos & A.Cadenas.Obtener(13909) & cbMeses.Text & A.Cadenas.Obtener(3947) & cbAnyo.Text

            listado1 = New GenerarListado(frm_ConexionBD)
            ' The range spans the whole selected month: index 1 of year 2024 gives desde 1 Feb
            ' 2024 and hasta 1 Mar 2024 minus one day, which is 29 Feb 2024.
            listado1.desde = New DateTime(CInt(cbAnyo.Text), cbMeses.SelectedIndex() + 1, 1)
            listado1.hasta = listado1.desde.AddMonths(1).AddDays(-1)
            listado1.codfiltroempleados = codFiltroEmpleados
            listado1.TituloListado = TituloListado


            '------------------------------
            hilo = New Thread(AddressOf listado1.CrearListadoHorasTrabajadasXDias)
            ' Unlike the first report, listado1's results are not checked here; mostrarListado
            ' decides from a row count in a separate OleDb query whether to open the viewer.
            hilo.Start()
            MostrarEspera(True)
            Dim ejecucionHilo As Boolean = True
            Do
                ejecucionHilo = hilo.IsAlive
                System.Windows.Forms.Application.DoEvents()
                If ejecucionHilo = False Then
                    MostrarEspera(False)
                End If
            Loop Until ejecucionHilo = False

            '-----------------------------

            Me.mostrarListado(A.Cadenas.Obtener(16126))
        End If
    End Sub

    ''' <summary>
    ''' Disabling the timer on its first tick makes it one-shot, so each no-data display is hidden
    ''' once after a single interval.
    ''' </summary>
    Private Sub tmrNoHayDatos_Tick(sender As Object, e As EventArgs) Handles tmrNoHayDatos.Tick
        tmrNoHayDatos.Enabled = False
        frNoHayDatos.Visible = False
    End Sub

End Class
