' Shows a startup splash form and, in one mode, records a startup row in num_registros. The
' Boolean constructor selects the mode in which Load builds a ConexionBD from StartupModule's
' connection, company and year and calls Grabar_Estadistica. The other constructor stores a
' connection, disk serial and processor id instead. Shown starts tmr_Splash, whose Tick handler
' counts ticks and sets DialogResult to OK once the count passes maximo. Grabar_Estadistica needs
' ConexionB from Load and takes its counter value from ObtenerNumero.
Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
Public Class frm_SplashTPV
    Dim conAhora As OleDb.OleDbConnection ' SI SE ENVÍA PARÁMETRO DE INICIO.
    Dim var As New VariablesIniciales
    Dim disco_serie As String
    Dim procesador_id As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so this copies disco_serie before either
    ''' constructor assigns it.
    ''' </summary>
    Dim DiscoCOncexSerie As String = disco_serie
    Dim discoConex As String
    Dim soloAbreFormInicio As Boolean = False
    Dim ConexionB As ConexionBD.ConexionBD
    Dim contador As Integer = 0
    Const maximo = 1
    Dim C_BD As CopiaSeguridad

    Public Sub New(ByVal con As OleDb.OleDbConnection, ByVal _disco_num As String, ByVal _proc As String)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        disco_serie = _disco_num
        procesador_id = _proc

        conAhora = con

    End Sub
    Public Sub New(ByVal _soloAbre As Boolean)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        soloAbreFormInicio = _soloAbre
    End Sub

    Private Sub frm_SplashTPV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception from the statistics step is shown in a message box, and the splash keeps
        ' loading.
        Try

            If soloAbreFormInicio = True Then
                ConexionB = New ConexionBD.ConexionBD(StartupModule.Connection, StartupModule.CompanyId, StartupModule.YearId)

                If (soloAbreFormInicio = True) Then
                    Grabar_Estadistica()
                End If
            End If

            Me.Cursor = Cursors.AppStarting


            Label1.Text = "Cargando componentes..."
            Label5.Text = Label1.Text
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    Private Sub tmr_Splash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Splash.Tick
        contador = contador + 1
        ' With maximo = 1, the first tick makes contador 1 and the second makes it 2, which stops
        ' the timer.
        If (contador > maximo) Then
            tmr_Splash.Enabled = False
            ' Setting DialogResult closes a form opened with ShowDialog and returns OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub


    Private Sub Grabar_Estadistica()
        ' The row key joins a fixed prefix, the disk serial and the processor id.
        Dim sql_Ver As String = "select cont from num_registros WHERE ID='Inicio" & disco_serie & procesador_id & "INICIOAPP'"

        ' The year filter is added only when a positive company filter is already present.
        If (StartupModule.CompanyId > 0) Then
            sql_Ver &= " AND Serv_Datos=" & StartupModule.CompanyId
            If (StartupModule.YearId > 0) Then sql_Ver &= " AND Serv_BD=" & StartupModule.YearId
        End If

        Dim readerVer As OleDbDataReader = ConexionB.ConsultaBD(sql_Ver)

        ' A row is inserted only when the lookup finds no match, so repeated starts with the same
        ' key add nothing.
        If (readerVer.Read() = False) Then
            Dim sqlInsert As String = vb_Inicio.Sql & "num_registros(ID, contador, cont, fecha, serie_disco) VALUES ('Inicio" _
               & disco_serie & procesador_id & "'"
            sqlInsert = sqlInsert & ", '" & ObtenerNumero() & "'"
            sqlInsert += ", 1"
            sqlInsert = sqlInsert & ", '" & DateTime.Now.ToString(StartupModule.DateFormat) & "'"
            sqlInsert = sqlInsert & ", '" & disco_serie.Replace(" ", "") & "'"
            sqlInsert = sqlInsert & ", '" & DateTime.Now.ToString(StartupModule.DateFormat) & "'"
            sqlInsert += ", 0"
            sqlInsert += ")"

            ConexionB.Insert_BD_Local("num_registros", sqlInsert, "")
        End If
    End Sub

    Private Function ObtenerNumero() As String
        Dim cont As String = "0"
        ' Only the first returned row is read, filtered by company and year in the same way as in
        ' Grabar_Estadistica.
        Dim sql_Ver As String = "select cont from num_registros"

        If (StartupModule.CompanyId > 0) Then
            sql_Ver &= " WHERE Serv_Datos=" & StartupModule.CompanyId
            If (StartupModule.YearId > 0) Then sql_Ver &= " AND Serv_BD=" & StartupModule.YearId
        End If

        Dim readerVer As OleDbDataReader = ConexionB.ConsultaBD(sql_Ver)

        If (readerVer.Read()) Then
            cont = readerVer("cont")
        End If

        readerVer.Dispose()
        ' Adding 0 converts the text to a number, so "7" comes back as "7" and non-numeric text
        ' raises an error.
        Return cont + 0
    End Function

    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        If soloAbreFormInicio = True Then
        End If

    End Sub

    Private Sub frm_SplashTPV_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        tmr_Splash.Enabled = True
    End Sub
    Private Sub controlCambioEntero(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label8.Paint, Label3.Paint, Label2.Paint
        sender.backcolor = Color.Transparent
        sender.forecolor = Color.Black
    End Sub

    Public Sub cerrar()
        Me.Close()
    End Sub
End Class
End Namespace
