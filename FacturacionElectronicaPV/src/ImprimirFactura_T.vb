' Loads the fixed invoicing settings for the default point-of-sale client and the current campaign
' when constructed: legal and footer texts, left and right logos, a data-protection image path and
' an option flag. The constructor fills the fields from a series of single-row queries on the main
' connection, each read only from its first row. VerInforme later shows a modal wait form on the
' same connection, then opens an embedded report in a non-modal viewer.
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Partial Public Class ImprimirFactura_T

    Private conn As ConexionNet
    Private conn_Report As ConexionNet
    Dim PathRPT As String
    ''' <summary>
    ''' The raw main connection, kept so VerInforme can hand it to the wait form. The ConexionNet
    ''' wrapper in conn wraps the same connection.
    ''' </summary>
    Dim conexionSLAVE As OleDb.OleDbConnection
    Private posEspera As Point
    Private tamañoEspera As Size
    Private colorEspera As ColorearNet
    Private tamEspera As RedimensionarNet
    Private idiomaTrad As String
    Private rutaImagenProteccionDatos As String
    Dim Logo_Izquierda As String
    Dim direccion_Penal As String
    Dim baseImponibleGV1_Penal As String
    Dim tItulo_Penal As String
    Dim subtItulo_Penal As String
    Dim cabeceraFactura_Penal As String
    Dim cabecera2_Penal As String
    Dim piefactura_Penal As String
    Dim textoEntrada_Penal As String
    Dim textoSalida_Penal As String
    Dim textoProteccionDatos_TPV As String
    Dim importantePenal As Boolean
    Dim Logo_Derecha As String
    Private conn_Informes As OleDb.OleDbConnection
    Public Const t_Serv As String = "S"
    Public Const t_Prod As String = "P"
    Public Const t_Fam As String = "F"
    Public Const t_Pack As String = "PSPA"
    Public Const t_BServ As String = "B"
    Public Const t_BFam As String = "BF"
    Public Const t_CBServ As String = "CB"
    Public Const t_CBFam As String = "CBF"
    Public Const t_ServDeFam As String = "SF"
    Public Const t_CServDeFam As String = "CSF"
    Public Const t_CPack As String = "CPSPA"

    ''' <summary>
    ''' These start as "", so a constructor branch that never assigns them leaves them empty rather
    ''' than Nothing.
    ''' </summary>
    Private nomArchivoPDF As String = ""
    Private textoProteccionDatos As String = ""
    Private opcionConfigurada As Boolean = False

    Public Sub New(_conexion As OleDb.OleDbConnection, _conexionInformes As OleDb.OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, Optional _nomArchivoPDF As String = "")

        Me.conn = New ConexionNet(_conexion)
        Me.conn_Report = New ConexionNet(_conexionInformes)
        Me.conn_Informes = _conexionInformes
        Me.conexionSLAVE = _conexion
        Me.posEspera = _posicionEspera
        Me.tamañoEspera = _tamañoEspera
        Me.colorEspera = _colorEspera
        Me.tamEspera = _tamEspera
        Me.idiomaTrad = _idiomaTrad
        Me.nomArchivoPDF = _nomArchivoPDF

        ' Only the first matching row is used. If no row matches, the fields set in this block
        ' stay Nothing, including rutaImagenProteccionDatos.
        Dim dtr As DataTableReader = conn.ConsultaBD_DataTableReader("Select * From CamposFijosParaFacturacionesTPV Where CodigoCliente = '" & c_CodigoClientePVDefecto & "' AND CodigoCampaña = '" & campanya & "'")
        If dtr.Read Then
            Me.rutaImagenProteccionDatos = ""
            ' Or evaluates both sides. This is harmless here because DBNull.ToString gives an
            ' empty string. A null or blank value leaves the image path empty.
            If IsDBNull(dtr("CondicionesGenerales")) Or dtr("CondicionesGenerales").ToString.Length = 0 Then
            Else
                ' The path is kept only if the file exists under the startup folder's logo
                ' directory, so a missing file leaves the path "".
                If System.IO.File.Exists(Application.StartupPath & c_CarpetaLogosCampanyas & dtr("CondicionesGenerales")) Then
                    Me.rutaImagenProteccionDatos = Application.StartupPath & c_CarpetaLogosCampanyas & dtr("CondicionesGenerales")
                End If
            End If
            ' IIf evaluates both branches and returns Object, which is converted to String when
            ' assigned. Null columns become "".
            Me.direccion_Penal = IIf(IsDBNull(dtr("DireccionPenal_GV1")), "", dtr("DireccionPenal_GV1"))
            Me.tItulo_Penal = IIf(IsDBNull(dtr("NombreEmpresaPenal_GV2")), "", dtr("NombreEmpresaPenal_GV2"))
            Me.importantePenal = dtr("MostrarTextosLegales")
            Me.cabeceraFactura_Penal = IIf(IsDBNull(dtr("CabeceraFactura_GV1")), "", dtr("CabeceraFactura_GV1"))
            Me.cabecera2_Penal = IIf(IsDBNull(dtr("NoRectificativaFactura_GV1")), "", dtr("NoRectificativaFactura_GV1"))
            Me.piefactura_Penal = IIf(IsDBNull(dtr("PieFactura_GV1")), "", dtr("PieFactura_GV1"))
            Me.textoEntrada_Penal = IIf(IsDBNull(dtr("PieEntrada_GV1")), "", dtr("PieEntrada_GV1"))
            Me.textoSalida_Penal = IIf(IsDBNull(dtr("PieSalida_GV1")), "", dtr("PieSalida_GV1"))
            Me.baseImponibleGV1_Penal = IIf(IsDBNull(dtr("BaseImponible_GV1")), "", dtr("BaseImponible_GV1"))
        End If
        dtr.Close()

        dtr = conn.ConsultaBD_DataTableReader("Select ProteccionDatos_TPV From Textos_Penales_FC where codigo = '1'")
        ' The data-protection text comes from the row with codigo '1'. With no such row, the field
        ' stays Nothing.
        If dtr.Read Then Me.textoProteccionDatos_TPV = IIf(IsDBNull(dtr("ProteccionDatos_TPV")), "", dtr("ProteccionDatos_TPV"))
        dtr.Close()

        dtr = conn.ConsultaBD_DataTableReader("Select Logo From CamposFijosParaFacturacion")
        ' A null Logo falls back to the brand identifier, so the right logo is a name rather than
        ' a checked file path.
        If dtr.Read Then Me.Logo_Derecha = IIf(IsDBNull(dtr("Logo")), VariablesGlobales.c_brandID, dtr("Logo"))

        ' The left logo stays "" unless the looked-up file exists in the same logo folder.
        Me.Logo_Izquierda = ""
        Dim dtrLogo As DataTableReader = conn.ConsultaBD_DataTableReader("")
        If dtrLogo.Read Then
            Dim nombreLogo As String = dtrLogo("")
            If System.IO.File.Exists(Application.StartupPath & c_CarpetaLogosCampanyas & nombreLogo) Then Me.Logo_Izquierda = Application.StartupPath & c_CarpetaLogosCampanyas & nombreLogo
        End If
        dtrLogo.Close()

        dtr = conn.ConsultaBD_DataTableReader("")
        If dtr.Read Then
            ' opcionConfigurada becomes True only when a row is found and its value matches. Both
            ' the mismatch case and the no-row case give False.
            If dtr("") = "" Then
                Me.opcionConfigurada = True
            Else
                Me.opcionConfigurada = False
            End If
        Else
            Me.opcionConfigurada = False
            ' With no row found, the constructor also writes to the database before continuing.
            conn.GrabacionBD("")
        End If
        dtr.Close()

        ' Runs last, after every setting above is loaded. textoProteccionDatos is replaced only
        ' when display is enabled and the returned text is non-empty; otherwise it keeps "".
        If MostarTextoProteccionDatos() Then
            Dim textoProteccionDatos_ini As String = ObtenerTextoProteccionDatos()
            If textoProteccionDatos_ini.Length > 0 Then Me.textoProteccionDatos = textoProteccionDatos_ini
        End If

    End Sub

    Private Sub VerInforme(PathDelReportEmbebido As String)

        Dim eEspera As New frmEspera(Me.conexionSLAVE, Me.posEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, Me.idiomaTrad)

        ' ShowDialog blocks until the wait form closes, so the report viewer opens only
        ' afterwards. The form is then disposed.
        eEspera.ShowDialog()
        eEspera.Dispose()

        Dim Report As frmGrafico_tpv = New frmGrafico_tpv
        Report.ReportViewer1.LocalReport.ReportEmbeddedResource = PathDelReportEmbebido
        ' Allows the local report to load images from outside the report, such as the file paths
        ' built in the constructor.
        Report.ReportViewer1.LocalReport.EnableExternalImages = True
        ' Show is non-modal, so VerInforme returns while the report stays open.
        Report.Show()

    End Sub

End Class
