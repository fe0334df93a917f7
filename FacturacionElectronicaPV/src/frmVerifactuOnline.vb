' Shows a dialog where the user confirms either generating and sending an invoice now or leaving
' it to a scheduled task that sends an XML file later. The constructor stores the connection and
' paths, derives the database name, builds the colouring and resizing helpers, then creates,
' colours and resizes the controls before translating them. Each confirmed choice closes the form
' with OK and the exit button closes it with Cancel. On load, the application user is read from a
' users table named after the install path.
Imports System.Data.OleDb

Public Class frmVerifactuOnline
	Dim ccdConfColores As ColorearNet
	Private conexion As OleDbConnection
	Private conexioncentral As OleDbConnection
	Dim cRedimensionar As RedimensionarNet
	Dim discoPrograma As String
	Dim carpetaPrograma As String
	Dim alto_formulario As Double
	Dim ancho_formulario As Double
	Dim IdiomaTraduccion As String
	Dim comprobacionControles As String
	Dim nombreDB As String
	Dim trad As IdiomasNet
	Dim usuario As Integer = -1

	Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
				   ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size)

		' Conexiones con las bases de datos.
		Me.conexion = conexion

		Me.discoPrograma = disco
		Me.carpetaPrograma = proc
		Me.comprobacionControles = discoPrograma + carpetaPrograma
		Me.IdiomaTraduccion = idiomaTrad

		bd = New ConexionNet(Me.conexion)
		Me.nombreDB = obtenerNombreBD()

		' Objetos de uso común.
		Me.cRedimensionar = New RedimensionarNet(Me.conexion, disco, proc)
		' ccdConfColores must exist before lanzarPrincipal runs, because lanzarPrincipal calls
		' ColorearFormulario on it.
		Me.ccdConfColores = New ColorearNet(Me.conexion, Me.discoPrograma, Me.carpetaPrograma, Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType.ToString)

		' lanzamos el principal
		lanzarPrincipal(tamañofORM, posicion)

		' This runs after lanzarPrincipal so that the controls created by InitializeComponent
		' exist when the form is translated.
		traducirFormulario()

	End Sub
	Private Sub traducirFormulario()

		' Tratamiento de idiomas.
		If Me.IdiomaTraduccion <> "ESP|ESP" Then
			Me.trad = New IdiomasNet
			Me.trad.TraducirFormulario(Me.conexion, Me)
		End If
	End Sub
	Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

		InitializeComponent()

		Me.ccdConfColores.ColorearFormulario(Me)

		Me.cRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

	End Sub
	Function obtenerNombreBD() As String

		Dim retorno As String = ""

		' For example, a DataSource of Ventas.mdb in any folder gives Ventas, which is returned as
		' VENTAS.
		retorno = Split(System.IO.Path.GetFileName(conexion.DataSource), ".")(0)

		' If the connection string contains "server" or "provider" in any case, conexion.Database
		' replaces the name taken from the file.
		If LCase(conexion.ConnectionString).Contains("server") Or LCase(conexion.ConnectionString).Contains("provider") Then
			retorno = conexion.Database
		End If

		Return UCase(retorno)

	End Function
	Private Sub frmVerifactuOnline_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' This is set on Load, after the constructor's ColorearFormulario call, so this colour is
		' the one that stays.
		Me.BackColor = ccdConfColores.ObtenerColor_Barras()
		ObtenerUsuarioAplicacion()
	End Sub

	Public Sub ObtenerUsuarioAplicacion()
		' The table name joins the disk, the folder and "_Usuarios", and only the first row is
		' read.
		Dim Resultados As DataTableReader = bd.ConsultaBD_DataTableReader("select * From [" + Me.discoPrograma + Me.carpetaPrograma + "_Usuarios]")

		If Resultados.Read Then
			If IsDBNull(Resultados("UsuarioAp")) Then
				Me.usuario = -1
			Else
				' An empty value leaves usuario at its current value, which is -1 by default, and
				' CInt throws on a non-numeric value.
				If Resultados("UsuarioAp").ToString.Length > 0 Then

					Me.usuario = CInt(Resultados("UsuarioAp"))

				End If

			End If



		End If
	End Sub

	Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click

		Dim resp As Integer = MsgBox("Se generará la factura y se enviará en este momento." _
									 + Chr(13) + "¿Estás de acuerdo?", MsgBoxStyle.YesNo, "Envío de facturación")

		If resp = MsgBoxResult.Yes Then
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
		End If

	End Sub

	Private Sub cmdOffLine_Click(sender As Object, e As EventArgs) Handles cmdOffLine.Click

		Dim resp As Integer = MsgBox("Mediante una tarea que se encontrará en el Gestor de tareas se generará y enviará un fichero XML" _
									 + Chr(13) + "que será tratado posteriormente." _
									 + Chr(13) + "¿Estás de acuerdo?", MsgBoxStyle.YesNo, "Envío de facturación por lotes")

		If resp = MsgBoxResult.Yes Then
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
		End If


	End Sub

	Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

		System.Diagnostics.Process.Start("https://www.boe.es/biblioteca_juridica/codigos/codigo.php?id=201_Ley_General_Tributaria&modo=2&tselAnyos=03#cap3")


	End Sub

	Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

		System.Diagnostics.Process.Start("https://www.boe.es/diario_boe/txt.php?id=BOE-A-2024-22138")

	End Sub

	Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
End Class
