' Fills the main form of the incidents program when it loads. The load handler first builds the
' employee list and an empty incident list, checks and records the machine's process state, and
' resets the edit fields. It then fills the pending-incidents grid and sets texts in English or
' Spanish, panel colours and help buttons. The grid query is filtered by cfg.idCliente and
' cfg.tienda, and the priority and area codes are turned into words before binding. The
' closed-incidents grid is laid exactly over the open one so the two can swap in place.
Imports System.Windows.Forms.DataGridView
Imports ConexionBD.BaseDatos
Imports Utilidades
Imports Redimensionar
Imports PermisosEmpleado
Imports EnvioEmail

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only at load: when False, panels 1 and 2 take Panel3's background and the title turns
    ''' black.
    ''' </summary>
    Dim chkChange As Boolean
    ''' <summary>
    ''' Compared with one fixed name at load; any other value hides the video button.
    ''' </summary>
    Dim branding As String

    ''' <summary>
    ''' Sets procesoActivo from this machine's record, keyed by disk number and processor when
    ''' connected. A null column gives False. If no row exists, one is inserted and procesoActivo
    ''' keeps its previous value.
    ''' </summary>
    Private Sub RevisarProceso()
        Dim rs As OleDb.OleDbDataReader
        If conectado Then
            rs = cfg.ConsultaBD("" & equipo.disco_num & equipo.proc & "")
            If rs.Read() Then
                If IsDBNull(rs("")) Then
                    procesoActivo = False
                Else
                    procesoActivo = IIf(rs("") = "", True, False)
                End If
            Else
                Dim resultado As Integer = cfg.Insert_BD_Local("", "" & equipo.disco_num & equipo.proc & "", "")
            End If
        Else
            rs = cfg.ConsultaBD("")
            If rs.Read() Then
                If IsDBNull(rs("")) Then
                    procesoActivo = False
                Else
                    procesoActivo = IIf(rs("") = "", True, False)
                End If
            Else
                cfg.Insert_BD_Local("", "", "")
            End If
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' The employee list and the empty incident list are created before the grid is filled.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ruta = Application.StartupPath & "\imgs\Reloj.ico"

        listaEmpleados = CargarListaEmpleados()
        listaIncidencias = New List(Of Incidencia)
        RevisarProceso()

        limpiarDatosIncidencias()
        filtrarEmpledo()
        rellenarGridIncidencias()

        ' Prepara el tamaño de las listas de incidencias
        gridIncidenciasCerradas.Size = gridIncidencias.Size
        gridIncidenciasCerradas.Visible = False
        gridIncidenciasCerradas.Location = gridIncidencias.Location

        ' Idioma
        If inglés Then
            Me.Text = "Incidences"
            lblTitulo.Text = "Incidences program"
            lblInfoLabel.Text = "Write the incidence, or repeat the keyword to delete"
            lblInfoGrid.Text = "Choose the incidence you want to delete"
            cmdGuardar.Text = "Save"
            Label1.Text = Label1.Text.Replace("REPARACIONES", "REPAIRS")
            lblSinIncidencias.Text = "No incidences to show"
        Else
            Me.Text = "Incidencias"
            lblTitulo.Text = "Programa de Incidencias"
            lblInfoLabel.Text = "Escriba la incidencia, o repita la palabra clave de borrado"
            lblInfoGrid.Text = "Elija la incidencia que desea borrar"
            cmdGuardar.Text = "Guardar"
            Label1.Text = Label1.Text.Replace("REPARACIONES", "MOBILITY EVENTS")
            lblSinIncidencias.Text = "No hay incidencias por mostrar"
        End If

        ' Colores
        If Not chkChange Then
            Panel1.BackColor = Panel3.BackColor
            Panel2.BackColor = Panel3.BackColor
            lblTitulo.ForeColor = Color.Black
            lblSinIncidencias.ForeColor = lblTitulo.ForeColor
        End If
        ' Panel6 and GroupBox1 follow Panel1 whether or not it was recoloured above.
        Panel6.BackColor = Panel1.BackColor
        GroupBox1.BackColor = Panel6.BackColor

        ' Both buttons are shown, and the video button is moved onto the help button's spot. With
        ' any other branding, only the help button stays visible.
        cmdAyuda.Visible = True
        cmdYoutube.Visible = True
        cmdYoutube.Location = cmdAyuda.Location
        If branding <> "Corvalia" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the language-matching video with the system's default handler.
    ''' </summary>
    Private Sub cmdYoutube_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdYoutube.Click
        If inglés Then
            System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=ZVPv0lqYBoE")
        Else
            System.Diagnostics.Process.Start("https://www.youtube.com/watch?v=LClaA73Gd0Q")
        End If
    End Sub

    ''' <summary>
    ''' Clears the description and sets codigo back to 0.
    ''' </summary>
    Private Sub limpiarDatosIncidencias()
        txtDescripcion.Text = ""
        codigo = 0
    End Sub

#Region "Filtros"

    Private Sub rellenarGridIncidencias()

        Dim sql As String = ""
        sql = "SELECT 'Mi Equipo' AS Incidencias, * FROM (Select * From Proyecto Where nomProyecto = 'Incidencias') As P JOIN " &
        "(SELECT * FROM IncidenciaEmpleados Where PENDIENTE = 1) As INC ON INC.Fk_Proyecto = P.idProyecto " &
        "JOIN Empleado AS E ON INC.Fk_Empleado = E.idEmpleado"

        ' Si la incidencia es de Tienda Colaborativa o de Pool, sólo se muestran los pendientes de esa tienda
        If cfg.idCliente > 0 Then
            ' With a client set, rows are limited to that company's employees, or also that
            ' store's when cfg.tienda > 0.
            sql = sql & " where  ((E.Fk_empresa=" & cfg.idCliente
            If cfg.tienda > 0 Then sql = sql & " OR E.Fk_tienda=" & cfg.tienda
        End If

        ' Wraps the base query with the language flag and a one-month window, from one month ago
        ' up to now, both formatted with formatoFecha.
        Dim sql2 As String = "" & sql & "" & inglés & "" & Format(Now.AddMonths(-1), formatoFecha) & "" & Format(Now, formatoFecha) & ""
        If cfg.idCliente > 0 Then
            sql2 = sql2 & "" & cfg.idCliente & "" & cfg.idCliente & " where  ((E.Fk_empresa=" & cfg.idCliente
            If cfg.tienda > 0 Then
                sql2 = sql2 & "" & cfg.tienda & "" & cfg.tienda & " OR E.Fk_tienda=" & cfg.tienda
            End If
        End If
        ' Sorting happens in the database on the numeric priority, so 3 comes before 1, before the
        ' loop below turns the codes into text.
        sql2 = sql2 & " As P2 order by PRIORIDAD DESC"

        ' Recogemos los datos 
        Dim incidencias = cfg.ConsultaBD_DataTable(sql2)

        ' los modificamos para tenerlos en espeñol
        For Each row As DataRow In incidencias.Rows
            ' Codes 1, 2 and 3 become Baja, Media and Alta; any other value is left as it is.
            If row("PRIORIDAD") = 1 Then
                row("PRIORIDAD") = "Baja"
            ElseIf row("PRIORIDAD") = 2 Then
                row("PRIORIDAD") = "Media"
            ElseIf row("PRIORIDAD") = 3 Then
                row("PRIORIDAD") = "Alta"
            End If
            ' PENDIENTE 0, 1 or 2 picks the area label written into the area column.
            If row("PENDIENTE") = 0 Then
                row("area") = "Informática"
            ElseIf row("PENDIENTE") = 1 Then
                row("area") = "Electrónica"
            ElseIf row("PENDIENTE") = 2 Then
                row("area") = "Logistiva"
            End If

        Next

        ' Sólo mostramos el área para ese cliente
        If conectado And cfg.idCliente = 6 Then
            gridIncidencias.Columns("area").Visible = True
        End If
        ' cargamos los datos
        gridIncidencias.DataSource = incidencias

        ' ponemos en gris las filas de pedidos
        For Each row As DataGridViewRow In gridIncidencias.Rows
            If row.Cells("PENDIENTE").Value = 1 Then
                row.DefaultCellStyle.BackColor = Color.WhiteSmoke
            End If

        Next
        ' Leaves no row preselected after binding.
        gridIncidencias.ClearSelection()

        ' Mostramos el mensaja sin incidencias si no las hay.
        If gridIncidencias.Rows.Count = 0 Then
            lblSinIncidencias.Visible = True
        Else
            lblSinIncidencias.Visible = False

        End If
    End Sub


#End Region


End Class
