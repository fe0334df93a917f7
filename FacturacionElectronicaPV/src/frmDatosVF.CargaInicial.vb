' Prepares the issuer data form when it loads. PantallaInicial runs first: it makes sure the
' TBEMPRESA table exists, clears the text boxes and fills the series combo. The load handler then
' applies the bar and focus colours and places buttons beside their radio buttons. crearTabla
' reads the table list from the connection con and creates the table through bd only when no row
' is named TBEMPRESA.
Imports System.Data.OleDb
Imports FacturacionElectronicaPV.FacturaE

Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set during load only when VeriFactu consent exists; otherwise it keeps its current value,
    ''' False by default.
    ''' </summary>
    Private modoOnlinePrevio As Boolean

    Private Sub DatosEmisor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Hay que eliminar todos los datos del formulario
        PantallaInicial()

        txtNombre.Focus()
        Me.BackColor = col.ObtenerColor_Barras
        Me.Panel4.BackColor = col.ObtenerColor_Barras
        Me.Label1.BackColor = col.ObtenerColor_Barras
        Me.Label2.BackColor = col.ObtenerColor_Barras
        Me.Label6.BackColor = col.ObtenerColor_Barras
        'Nuevos
        Me.cmdLocal.BackColor = col.ObtenerColor_Foco
        Me.cmdNombre.BackColor = col.ObtenerColor_Foco
        Me.cmdNomCert.BackColor = col.ObtenerColor_Foco
        Me.cmdIva.BackColor = col.ObtenerColor_Foco
        Me.cmdDni.BackColor = col.ObtenerColor_Foco
        Me.cmdClaveCert.BackColor = col.ObtenerColor_Foco
        Me.cmdUbicacion.BackColor = col.ObtenerColor_Foco
        Me.cmdModoUso.BackColor = col.ObtenerColor_Foco
        Me.Button4.BackColor = col.ObtenerColor_Foco
        ' Each of these lines puts a control 5 pixels right of another, e.g. a radio button at
        ' Left 20 with Width 80 puts the button at 105.
        Me.cmdOnline.Left = rbOnline.Left + rbOnline.Width + 5
        Me.cmdOffline.Left = rbOffLine.Left + rbOffLine.Width + 5

        Me.txtUsuarioHacienda.Left = Label22.Left + Label22.Width + 5
        'Botones Impuestos
        Me.cmdComprobarImpuestos.BackColor = col.ObtenerColor_Foco
        Me.lblComprobacion.Left = cmdComprobar.Left + cmdComprobar.Width + 5

        Me.cmdAutonomo.Left = rbAutonomo.Left + rbAutonomo.Width + 5
        Me.cmdEmpresa.Left = rbEmpresa.Left + rbEmpresa.Width + 5

        Me.Label5.BackColor = col.ObtenerColor_Foco
        Me.Label8.BackColor = col.ObtenerColor_Foco
        ' cmdComprobarDatos is only ever made visible here; without consent its visibility and
        ' modoOnlinePrevio are left unchanged.
        If FuncionesComunes.ExisteConsentimientoVeriFactu(bd) Then
            cmdComprobarDatos.Visible = True
            Me.modoOnlinePrevio = FuncionesComunes.VeriFactuModoOnline(bd)
        End If

        resultadoComprobacionImpuestos()
    End Sub

    Sub crearTabla()
        Dim Orden As String = ""
        On Error GoTo 0
        ' With Resume Next, an error in the schema read, the scan or the CREATE statement skips to
        ' the next statement instead of reaching the caller.
        On Error Resume Next
        Dim tbMaestra As Data.DataTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        Dim eNomTabla As String

        Dim eExiste As Boolean = False
        Dim r As Integer = 0

        ' Stops scanning at the first row whose TABLE_NAME is TBEMPRESA.
        While r < tbMaestra.Rows.Count And eExiste = False
            eNomTabla = tbMaestra.Rows(r)("TABLE_NAME").ToString
            If eNomTabla = "TBEMPRESA" Then
                eExiste = True
            End If
            r = r + 1
        End While

        If Not eExiste Then
            'Debemos crear la tabla
            Orden = "CREATE TABLE TBEMPRESA (eRazonSocial memo, eCif text(255), eMiTimbre memo, eMiCertificado memo, eNomCert text(255), eNumero long)"
            bd.GrabacionBD(Orden)
        End If
        On Error GoTo 0
        On Error Resume Next
    End Sub
    Private Sub LimpiarControles()

        Dim c As Control

        ' Only the form's direct child controls are visited, so text boxes inside panels or other
        ' containers keep their text.
        For Each c In Controls
            If TypeOf c Is TextBox Then
                c.Text = ""
            End If
        Next
    End Sub
    Public Sub PantallaInicial()
        'COn esto crearemos la tabla si no existe, y saldrá vacía ...
        crearTabla()
        'Tiene que estar la pantalla limpia
        LimpiarControles()
        CargarCombo()
        ComboSerie()
    End Sub
    ''' <summary>
    ''' Adds codes T01 to T99, padding 1 to 9 with a zero (5 gives T05, 42 gives T42); cmbSerie is
    ''' not cleared here first.
    ''' </summary>
    Public Sub CargarCombo()
        Dim Indice As Integer

        For Indice = 1 To 99
            If Indice < 10 Then
                cmbSerie.Items.Add("T0" & Indice)
            Else
                cmbSerie.Items.Add("T" & Indice)
            End If

        Next Indice

    End Sub
End Class
