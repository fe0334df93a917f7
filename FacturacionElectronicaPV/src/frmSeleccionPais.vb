' Shows a country picker and saves the chosen country to the database behind the given OleDb
' connection. The constructor must run first: it stores the connection, works out the database
' name, builds the colour and resize helpers, creates the controls and then translates them. On
' load the combo is filled from PAIS with active countries listed first. On accept, the chosen
' name and IDPAIS go to PARAMETROS_PAIS in one of three ways picked from the database name, then a
' country table is cleared, a change marker is written to Updated_BD, and the user is told to
' restart.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Imports Newtonsoft.Json
Imports ThoughtWorks

Public Class frmSeleccionPais
    Dim cn As OleDbConnection, cn_pvt As OleDbConnection
    Dim cd_color As ColorearNet
    Dim red As RedimensionarNet
    Dim disco As String
    Dim proc As String
    Dim AliasBaseDatos_Principal As Double
    Dim AliasBaseDatos_PVT As Double
    Dim Url_funcion As String
    Dim BaseDatos_Origen As String
    Dim idiomaTra As String
    Dim idiomas As IdiomasNet
    Private cmb_activado As Boolean
    ''' <summary>
    ''' Takes the data source's file name up to its first dot, so "C:\Datos\Hosteleria.mdb" gives
    ''' "Hosteleria". If the connection string names a database or initial catalog, cn.Database is
    ''' used instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim BaseDatos As String = ""
        BaseDatos = Split(System.IO.Path.GetFileName(cn.DataSource), ".")(0)
        If (LCase(cn.ConnectionString).Contains("database") = True Or LCase(cn.ConnectionString).Contains("initial catalog")) Then
            BaseDatos = cn.Database
        End If
        Return UCase(BaseDatos)
    End Function
    ''' <summary>
    ''' The order matters: cn must be set before bd and BaseDatos_Origen, and cd_color must exist
    ''' before lanzarPrincipal colours the form.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, disco As String, proc As String, idiomaTrad As String, posicion As Point, ByVal tamañofORM As Size)

        cn = conexion
        Me.disco = disco
        Me.proc = proc
        Url_funcion = Me.disco & Me.proc
        idiomaTra = idiomaTrad
        bd = New ConexionNet(cn)
        BaseDatos_Origen = obtenerNombreBD()
        red = New RedimensionarNet(cn, disco, proc)
        Me.cd_color = New ColorearNet(cn, Me.disco, Me.proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".frmTiposDePagos." & Me.GetType().ToString)
        Me.lanzarPrincipal(tamañofORM, posicion)
        TraducirControles()
    End Sub
    Private Sub TraducirControles()
        ' Spanish is the designed language, so translation runs only for any other language.
        If idiomaTra <> "Español" Then
            idiomas = New IdiomasNet()
            idiomas.TraducirFormulario(cn, Me)
        End If
    End Sub
    ''' <summary>
    ''' Builds the controls, then scales the form from its designer size to tamaño, for example from
    ''' 400x300 to 800x600.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        Me.InitializeComponent()
        Me.cd_color.ColorearFormulario(Me)
        Me.red.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
    End Sub

#Region "Declaraciones"
#End Region
    Private Sub frmSeleccionPais_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BackColor = Me.cd_color.ObtenerColor_Barras
        Me.Panel1.BackColor = Color.Yellow
        cargarCombos()

    End Sub

    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click

        If txt_Pais.Text = "" Then
            MsgBox("Debes seleccionar un país", MsgBoxStyle.Information, "Aviso")
            Exit Sub
        End If
        Dim idpais As String
        ' The IDPAIS of the selected row (the ValueMember) is passed on as the nombandera argument
        ' and saved as IDIOMA.
        idpais = txt_Pais.SelectedValue.ToString
        Dim nomPais As String = txt_Pais.Text

        ' The name is tested in this order, so a name containing both "hosteleria" and "factura"
        ' takes the hostelería path. The "?" variants also match names where the accented letter
        ' appears as '?'.
        If Me.BaseDatos_Origen.ToLower.Contains("hosteleria") = True Or Me.BaseDatos_Origen.ToLower.Contains("hostelería") = True Or Me.BaseDatos_Origen.ToLower.Contains("hosteler?a") = True Then
            Call GuardarHosteleria(nomPais, idpais)
        ElseIf Me.BaseDatos_Origen.ToLower.Contains("factura") = True Or Me.BaseDatos_Origen.ToLower.Contains("facturación") = True Or Me.BaseDatos_Origen.ToLower.Contains("facturaci?n") = True Then
            Call GuardarFcturacion(nomPais, idpais)
        Else
            Call GuarDarTpv(nomPais, idpais)
        End If


        'BORRAR TABLA PAISES FACTURACION ELECTRONICA
        If nomPais.ToLower = "españa" Or nomPais.ToLower = "espa?a" Then
            ' For España, PAISES_FACTURACION is emptied; for any other country, PAIS is emptied.
            ' Both branches set PARAMETROS.PAIS to '01'.
            bd.GrabacionBD("UPDATE PARAMETROS SET PAIS = '01'")
            bd.GrabacionBD("delete from PAISES_FACTURACION")
        Else
            bd.GrabacionBD("UPDATE PARAMETROS SET PAIS = '01'")
            bd.GrabacionBD("delete from PAIS")
        End If


        ' Runs on every accept, so each accept adds a new '1' row to Updated_BD.
        bd.GrabacionBD("ALTER TABLE Updated_BD ADD [CambioPais] Nvarchar(5)")
        bd.GrabacionBD("INSERT INTO Updated_BD ([CambioPais]) VALUES ('1')")
        MsgBox("REINICIA el programa para realizar el cambio de país. ", MsgBoxStyle.Information, "Aviso")
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub cargarCombos()
        ' cmb_activado is true only while the combo is being filled.
        cmb_activado = True
        Dim listaNueva = New List(Of Object)
        ' The constant ORDEN column ('A' for active, 'B' for inactive) is what the view is later
        ' sorted on.
        Dim query As String = "select 'A' AS [ORDEN], NOMBRE, IDPAIS from PAIS where Activado = 'True' "
        Dim dr As OleDbDataAdapter
        Dim dt As New DataTable()

        dr = New OleDbDataAdapter(query, cn)
        dt.Reset()
        dr.Fill(dt)

        query = "select 'B' AS [ORDEN], NOMBRE, IDPAIS from PAIS where Activado = 'false' "
        Dim dt2 As New DataTable()

        dr = New OleDbDataAdapter(query, cn)
        dt2.Reset()
        dr.Fill(dt2)
        ' Merge appends the active rows after the inactive ones, so the view is sorted on ORDEN
        ' to list active countries first.
        dt2.Merge(dt)
        dt2.DefaultView.Sort = "ORDEN"

        ' Binding to the DataTable shows its DefaultView, so the ORDEN sort applies. Setting Text
        ' to "España" preselects that country if it is listed.
        txt_Pais.DataSource = dt2
        txt_Pais.DisplayMember = "NOMBRE"
        txt_Pais.ValueMember = "IDPAIS"
        txt_Pais.Text = "España"
        cmb_activado = False
    End Sub

    ''' <summary>
    ''' First overwrites PAIS on every existing row, leaving IDIOMA as it was, then inserts a new
    ''' row holding the name and id.
    ''' </summary>
    Public Sub GuardarHosteleria(ByVal nompais As String, ByVal nombandera As String)
        ' Single quotes are doubled, so "Côte d'Ivoire" is written as 'Côte d''Ivoire'.
        bd.Update_BD_Local("OBJETO.UPD.EXISTE", "update PARAMETROS_PAIS set PAIS = '" & Replace(nompais, "'", "''") & "'", "", False, "", False, "", "", "", -1)
        Dim dt3 As String = "insert into PARAMETROS_PAIS (PAIS, IDIOMA) select '" & Replace(nompais, "'", "''") & "'"
        dt3 = dt3 & ", '" & Replace(nombandera, "'", "''") & "'"
        bd.Insert_BD_Local("OBJETO.INS.TPV", dt3, "", False, "")
    End Sub
    ''' <summary>
    ''' Only updates existing rows, both PAIS and IDIOMA, so an empty PARAMETROS_PAIS is left
    ''' unchanged.
    ''' </summary>
    Public Sub GuardarFcturacion(ByVal nompais As String, ByVal nombandera As String)
        Dim dt4 As String = "update PARAMETROS_PAIS set PAIS = '" & Replace(nompais, "'", "''") & "'"
        dt4 = dt4 & ", IDIOMA = '" & Replace(nombandera, "'", "''") & "'"
        bd.Update_BD_Local("OBJETO.UPD.EXISTE", dt4, "", False, "", False, "", "", "", -1)
    End Sub
    ''' <summary>
    ''' Only inserts, so each accept adds another row.
    ''' </summary>
    Public Sub GuarDarTpv(ByVal nompais As String, ByVal nombandera As String)
        Dim dt3 As String = "insert into PARAMETROS_PAIS (PAIS, IDIOMA) select '" & Replace(nompais, "'", "''") & "'"
        dt3 = dt3 & ", '" & Replace(nombandera, "'", "''") & "'"
        bd.Insert_BD_Local("OBJETO.INS.TPV", dt3, "", False, "")
    End Sub
End Class
