' Reads company settings from EMPRESA2 to configure this form: whether numbering uses a series and
' whether electronic invoice submission is active. TieneActivadoTicketbai decides activation from
' the verifactu and ticketbai columns. When no company row exists, it inserts a default one. It
' then loads certificate and company details and calls MostrarBotonEnvioTicketBai, which inspects
' 'boleta' invoices and may write back to EMPRESA2. A shared form reference is cleared when the
' form closes.
Imports ConexionBD
Imports System.Security.Cryptography.X509Certificates
Imports ThoughtWorks.QRCode.Codec.Util
Imports ThoughtWorks.QRCode.Codec
Imports System.Security.Cryptography
Imports System.Data.SqlClient


Partial Public Class frmReimpresion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to Nothing in FormClosing so it does not keep pointing at a closed form.
    ''' </summary>
    Private Shared singleInstance As frmReimpresion

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frInfoPagadas As System.Windows.Forms.Panel
    Friend WithEvents lblInfoPagadas As System.Windows.Forms.Label
    Friend WithEvents cmdPagadasFecha As System.Windows.Forms.Button
    Friend WithEvents gridVentas As System.Windows.Forms.DataGridView
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optA4 As System.Windows.Forms.RadioButton
    Friend WithEvents optA5 As System.Windows.Forms.RadioButton
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents optTicket As System.Windows.Forms.RadioButton
    Friend WithEvents chkMostrarObsPago As System.Windows.Forms.CheckBox
    Friend WithEvents chkMostrarDesglose As System.Windows.Forms.CheckBox
    Friend WithEvents btVerBoletasAbono As System.Windows.Forms.Button
    Friend WithEvents btnVerFacturasAbono As System.Windows.Forms.Button
    Friend WithEvents numero As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents datoscliente As DataGridViewTextBoxColumn
    Friend WithEvents cliente As DataGridViewTextBoxColumn
    Friend WithEvents totalPresupuesto As DataGridViewTextBoxColumn
    Friend WithEvents ImprimirTR As DataGridViewImageColumn
    Friend WithEvents cmdFacturas As Button
    Friend WithEvents cmdTickes As Button

    Public DobleNumeracion As Boolean  'CON SERIE (true) O SIN ella (false)

    ''' <summary>
    ''' CargarDobleNumeracion needs this connection assigned before it runs; the TicketBAI routines
    ''' use the connection passed to them instead.
    ''' </summary>
    Dim bd As ConexionBD.ConexionBD

    'ticketbai
    Public TicketbaiActivado As Boolean
    ''' <summary>
    ''' Filled only when activation is true and a company row is read; any NULL column is stored as
    ''' an empty string.
    ''' </summary>
    Public claveCertificadoTicketbai, NombrecertificadoTicketbai, RazonTicketbai, dniTicketbai, ProvinciaTicketbai, CiudadTicketbai, tlfTicketbai As String
    Public MostrarBotonTicketBai As Boolean

    Sub TieneActivadoTicketbai(ByVal bd As ConexionBD.ConexionBD)
        Dim cad As String = "select verifactu, ticketbai from empresa2"

        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If dtr.Read Then
            ' When verifactu holds the text 'ticketbai', activation comes from the ticketbai
            ' column. Otherwise verifactu itself is compared with zero, so any nonzero value means
            ' active.
            If dtr.Item("verifactu") = "ticketbai" Then
                Me.TicketbaiActivado = (dtr.Item("ticketbai") <> 0)
            Else
                Me.TicketbaiActivado = (dtr.Item("verifactu") <> 0)
            End If

        Else
            ' With no company row the feature counts as active (1 converts to True). A blank row
            ' is inserted with a NEWID code and verifactu set to 'verifactu', so the next call
            ' finds a row.
            Me.TicketbaiActivado = (1)

            Dim insert As String = "INSERT INTO empresa2([nif],[razonsocial],frase,codigo,[verifactu]) VALUES('','','',NEWID(),'verifactu')"
            bd.GrabacionBD(insert)

        End If
        dtr.Close()


        If TicketbaiActivado = True Then
            ' Runs before the query below reads the certificate and company columns from EMPRESA2.
            crearTabla(bd.conexion, New FacturacionElectronicaPV.ConexionNet(bd.conexion))
            cad = "SELECT  [NombrecertificadoTicketbai] ,[clavecertificadoticketbai],Razon,Dni,Direccion,Provincia,Ciudad,Telefono1 FROM [EMPRESA2]"
            dtr = bd.ConsultaBD_DataTableReader(cad)
            If dtr.Read Then
                Me.NombrecertificadoTicketbai = IIf(IsDBNull(dtr.Item("NombrecertificadoTicketbai")), "", dtr.Item("NombrecertificadoTicketbai"))
                Me.claveCertificadoTicketbai = IIf(IsDBNull(dtr.Item("clavecertificadoticketbai")), "", dtr.Item("clavecertificadoticketbai"))
                Me.RazonTicketbai = IIf(IsDBNull(dtr.Item("Razon")), "", dtr.Item("Razon"))
                Me.dniTicketbai = IIf(IsDBNull(dtr.Item("dni")), "", dtr.Item("dni"))
                Me.ProvinciaTicketbai = IIf(IsDBNull(dtr.Item("Provincia")), "", dtr.Item("Provincia"))
                Me.CiudadTicketbai = IIf(IsDBNull(dtr.Item("Ciudad")), "", dtr.Item("Ciudad"))
                Me.tlfTicketbai = IIf(IsDBNull(dtr.Item("Telefono1")), "", dtr.Item("Telefono1"))
            End If
            dtr.Close()
            ' Refreshed only on the active path; when inactive the flag keeps its previous value.
            Me.MostrarBotonTicketBai = MostrarBotonEnvioTicketBai(bd)

        End If

    End Sub


    Function MostrarBotonEnvioTicketBai(ByVal bd As ConexionBD.ConexionBD) As Boolean

        'ticketbai 
        Dim activarenviotb As Boolean = 0  'si tienen algun numero empezado con boleta
        ' with (nolock) reads without waiting on locks, so uncommitted rows can be counted; any
        ' invoice number starting with 'boleta' makes the flag True.
        Dim cad As String = "SELECT count(*) as numtickets   FROM [PresupuestosClientes] with (nolock) where numfactura like 'boleta%'"

        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If dtr.Read Then
            activarenviotb = (dtr.Item("numtickets") <> 0)
        End If
        dtr.Close()

        Dim enviadas As Integer = 0
        cad = "SELECT  verifactu_estado   FROM [PresupuestosClientes] with (nolock) where numfactura like 'boleta%'"
        dtr = bd.ConsultaBD_DataTableReader(cad)
        Do While dtr.Read
            ' InStr gives the 1-based position of 'OK' or 0, so the total turns nonzero once any
            ' state contains it. For example, 'ENVIO OK' adds 7, while 'ERROR' and NULL add 0.
            enviadas = enviadas + IIf(IsDBNull(dtr.Item("verifactu_estado")) = True, 0, InStr(dtr.Item("verifactu_estado").ToString.ToUpper(), "OK"))

        Loop
        dtr.Close()
        ' With no state containing OK, the result is False even if boleta invoices exist, and
        ' ticketbai is set to 1 on every EMPRESA2 row.
        If enviadas = 0 Then  'desactivamos
            activarenviotb = (0)
            bd.GrabacionBD("update empresa2 set ticketbai=1")
        End If

        Return activarenviotb
    End Function

    Private Sub CargarDobleNumeracion()

        Dim Sql As String = "SELECT  DobleNumeracion    FROM dbo.EMPRESA2"
        Dim dtrTemp As DataTableReader
        dtrTemp = bd.ConsultaBD_DataTableReader(Sql)
        If dtrTemp.Read = True Then

            ' Any nonzero stored value selects numbering with a series; with no row the field
            ' keeps its current value.
            DobleNumeracion = dtrTemp("DobleNumeracion") <> 0

        End If
        dtrTemp.Close()

    End Sub

    Private Sub frmReimpresion_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Releases the shared reference to this instance once it is closing.
        singleInstance = Nothing
    End Sub


End Class
