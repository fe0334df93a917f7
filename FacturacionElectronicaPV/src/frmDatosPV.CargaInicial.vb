' Builds the initial state of a form that keeps point-of-sale data in a DatosPV table. On load it
' makes sure the table exists in the database behind Principal.con, creating it if needed. It then
' clears the text boxes, fills the series combo, runs Cargar_Empresa, Carga_Datos and
' deshabilitarCajas in that order, and finally sets the form's colours.
Partial Public Class frmDatosPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The colours are applied after PantallaInicial has run, and the cursor is placed in the name
    ''' box.
    ''' </summary>
    Private Sub frmDatosPV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PantallaInicial()
        txtNombre.Focus()
        btnSelCertificado.BackColor = col.ObtenerColor_Foco
        Me.BackColor = col.ObtenerColor_Barras
        Button4.BackColor = col.ObtenercolorFondoBoton

    End Sub

    Public Sub crearTabla()


        Dim acceso As String = ""
        On Error GoTo 0
        ' From here on, any error is skipped silently, including a failing schema query or a
        ' failing CREATE TABLE.
        On Error Resume Next

        Dim pbdSoloTablas As DataTable = Principal.con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim bExisteTabla As Boolean = False
        Dim icont As Integer = 0
        ' The loop stops at the first table whose name is exactly "DatosPV".
        While icont < pbdSoloTablas.Rows.Count And bExisteTabla = False
            If pbdSoloTablas.Rows(icont)("TABLE_NAME").ToString = "DatosPV" Then
                bExisteTabla = True
            End If
            icont = icont + 1
        End While

        ' The CREATE runs only when no such table was found, so loading the form again does not
        ' try to recreate it.
        If bExisteTabla = False Then

            acceso = "CREATE TABLE DatosPV (PV_Id INT  PRIMARY KEY AUTO_INCREMENT, PV_Nombre varchar (30),PV_Usuario VARCHAR(30), PV_Clave VARCHAR (250), PV_NEmpresa VARCHAR (30), PV_CEmpresa VARCHAR(30), PV_CIF VARCHAR(20), PV_TFiscal VARCHAR(20)" _
            & ",PV_NomFiscal VARCHAR(30), PV_Dir1 VARCHAR(30),  PV_Dir2 VARCHAR(30), PV_Ciudad varchar(50), PV_Prov VARCHAR(50), PV_CP VARCHAR (10), PV_CCA  VARCHAR(3),  PV_Tlf1 VARCHAR(20), PV_Tlf2 VARCHAR(20)" _
            & ", PV_Mail VARCHAR (30), PV_Web VARCHAR(30), PV_FormaPago VARCHAR(30), PV_CuentaIban VARCHAR(50), PV_IvaReducido VARCHAR(10), PV_IvaSuperReducido VARCHAR(10), PV_IvaGeneral VARCHAR(10)" _
            & ", PV_CertPol VARCHAR (50), PV_CertAc VARCHAR(150), PV_NomCert VARCHAR(20), PV_ClavePriv VARCHAR(250))"

            Principal.bd.GrabacionBD(acceso)

        End If

        On Error GoTo 0
        On Error Resume Next

    End Sub

    Private Sub LimpiarCajas()

        ' Only the form's direct children are checked, so text boxes inside panels or group boxes
        ' are not cleared.
        For Each c As Control In Me.Controls

            If TypeOf c Is System.Windows.Forms.TextBox Then
                c.Text = ""
            End If

        Next


    End Sub
    Public Sub PantallaInicial()
        crearTabla()
        LimpiarCajas()
        CargarCombo()
        Cargar_Empresa()
        Carga_Datos()
        deshabilitarCajas()
    End Sub

    Public Sub CargarCombo()
        Dim i As Integer = 1
        ' This produces T01 to T99, for example i=5 gives "T05" and i=12 gives "T12". The combo is
        ' not cleared first, so each call appends another 99 items.
        Do While i <= 99

            If i < 10 Then
                cmbSerie.Items.Add("T0" & i)
            Else

                cmbSerie.Items.Add("T" & i)
            End If

            i = i + 1
        Loop
    End Sub


End Class
