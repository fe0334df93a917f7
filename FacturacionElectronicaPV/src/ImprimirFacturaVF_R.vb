' Reads, on construction, the report and branding settings that invoice and ticket printing depend
' on. It takes the first row of Propiedades, FAC_OPCIONES, CONFIGURACION_FACTURAS and
' CONFIGURACION through a ConexionNet wrapper over the application connection and keeps the values
' in private fields. A ticket report path is kept only when the file exists in the Tickets folder
' beside the executable; otherwise it stays empty. A connection string containing "NUEVODATOS"
' marks the client database and changes which column supplies the footer page title.
' _ImpresionVisor shows a modal wait form and, once it closes, opens a report viewer on an
' embedded report.
Partial Public Class ImprimirFacturaVF_R


    '''''''''''''''''''''''''''''''''''''
    '    →  VARIABLES DE CONEXIONES
    '
    Private _conexion As ConexionNet
    ''' <summary>
    ''' Wraps the second connection passed in; _conxInfTPV keeps the same connection unwrapped.
    ''' </summary>
    Private _conexionInformes As ConexionNet
    Private _rutaDocumentos As String
    ''' <summary>
    ''' Raw application connection, kept so it can be handed to the wait form in _ImpresionVisor.
    ''' </summary>
    Private _conxApp As OleDb.OleDbConnection
    ''' <summary>
    ''' These wait-form settings are stored only to be passed unchanged to frmEspera.
    ''' </summary>
    Private _atrPosEspera As Point
    Private _atrTamEspera As Size
    Private _atrColEspera As ColorearNet
    Private _atrReEspera As RedimensionarNet
    Private _atrIdidioma As String
    '
    '''''''''''''''''''''''''''''''''''''
    ' VARIABLES DE NOMBRES TICKET TPV
    Private _nombreTicketTPV As String
    Private _nombreTicketFactura As String
    '''''''''''''''''''''''''''''''''''''
    ' VARIABLES DE LOGO
    Private _rutaLogoEmpresa As String
    Private _rutaLogoCabecera As String
    '''''''''''''''''''''''''''''''''''''
    ' VARIABLES DE LOGO FOOTER
    Private _numPaginasFooter As String
    Private _rutaLogoFooter As String
    Private _textoFooter As String
    Private _tituloPaginasFooter As String
    Private _rutaLogoInfoFooter As String
    '''''''''''''''''''''''''''''''''''''
    ' VARIABLES LOGO IMPORTADOR
    Private _nombreImportador As String
    Private _rutaServidorDat As String
    Private _logoCabecera As Boolean

    Private _numeroDecimales As Integer = 2
    Private _conxInfTPV As OleDb.OleDbConnection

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

    Private _nomArchivoPDF As String = ""

    '
    'SI LA CONEXION ES A LA BD DEL CLIENTE
    Dim _esCliente As Boolean = False
    Private _rutaLogoOpciones As String = ""
    ''' <summary>
    ''' Set to True only when the first CONFIGURACION row has cliente equal to "D".
    ''' </summary>
    Private _tresDecimales As Boolean = False
    '
    '**************************************************************************
    Public Sub New(_conexion As OleDb.OleDbConnection, _conexionInformes As OleDb.OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size,
                   _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, Optional _nomArchivoPDF As String = "")
        Me._conexion = New ConexionNet(_conexion)
        Me._conexionInformes = New ConexionNet(_conexionInformes)
        Me._conxInfTPV = _conexionInformes
        Me._conxApp = _conexion
        Me._atrPosEspera = _posicionEspera
        Me._atrTamEspera = _tamañoEspera
        Me._atrColEspera = _colorEspera
        Me._atrReEspera = _tamEspera
        Me._atrIdidioma = _idiomaTrad
        Me._nomArchivoPDF = _nomArchivoPDF
        '
        If (Me._conexion._conexion.ConnectionString.Contains("NUEVODATOS")) Then
            ' This is a substring match on the whole connection string, so the name can appear
            ' anywhere in it, not only as the database name.
            _esCliente = True
        End If
        '
        Dim drLogos As System.Data.DataTableReader = Me._conexion.ConsultaBD_DataTableReader("SELECT * FROM Propiedades WHERE Id_Prop = 1")
        ' Only the Id_Prop = 1 row is read; if it is missing, every field below keeps its default
        ' of Nothing.
        If drLogos.Read Then
            '
            _nombreTicketTPV = ""
            ' Or does not short-circuit, but a DBNull value turns into an empty string through
            ' ToString, so both tests are safe. For example, Factura.rdlc gives
            ' StartupPath\Tickets\Factura.rdlc, but only if that file exists.
            If IsDBNull(drLogos.Item("nombre_ticket_tpv")) Or drLogos.Item("nombre_ticket_tpv").ToString.Length = 0 Then
                If IO.File.Exists(Application.StartupPath & "\Tickets\Ticket.rdlc") Then
                    _nombreTicketTPV = Application.StartupPath & "\Tickets\Ticket.rdlc"
                End If
            Else
                If IO.File.Exists(Application.StartupPath & "\Tickets\" & drLogos.Item("nombre_ticket_tpv")) Then
                    _nombreTicketTPV = Application.StartupPath & "\Tickets\" & drLogos.Item("nombre_ticket_tpv")
                End If
            End If
            '
            _rutaLogoEmpresa = IIf(IsDBNull(drLogos("logo")), "", drLogos("logo"))
            '
            _rutaLogoCabecera = IIf(IsDBNull(drLogos("logoFacturas")), "", drLogos("logoFacturas"))
            '
            _logoCabecera = drLogos("cabeceraConLogo")
            '
            _rutaLogoFooter = IIf(IsDBNull(drLogos("logoFooter")), "", drLogos("logoFooter"))
            '
            _textoFooter = IIf(IsDBNull(drLogos("textoFooter")), "", drLogos("textoFooter"))
            '
            If _esCliente Then
                ' On the client database the footer page title comes from tituloNumsPaginaFooter;
                ' elsewhere it comes from numPaginasFooter.
                _tituloPaginasFooter = IIf(IsDBNull(drLogos("tituloNumsPaginaFooter")), "", drLogos("tituloNumsPaginaFooter"))
            Else
                _tituloPaginasFooter = IIf(IsDBNull(drLogos("numPaginasFooter")), "", drLogos("numPaginasFooter"))
            End If
            '
            _rutaLogoInfoFooter = IIf(IsDBNull(drLogos("logoInformacionFooter")), "", drLogos("logoInformacionFooter"))
            '
            _nombreImportador = IIf(IsDBNull(drLogos("nombreImportador")), "", drLogos("nombreImportador"))
        End If
        ' The reader is closed before the same variable is reused for the next query.
        drLogos.Close()
        '
        drLogos = Me._conexion.ConsultaBD_DataTableReader("SELECT * FROM FAC_OPCIONES")
        If drLogos.Read() Then
            _rutaServidorDat = IIf(IsDBNull(drLogos("RUTA_COMPARTIDA_DOCU")), "", drLogos("RUTA_COMPARTIDA_DOCU"))
            ' A null logo falls back to the name logo.jpg, while a null shared path becomes an
            ' empty string.
            _rutaLogoOpciones = IIf(IsDBNull(drLogos("logo")), "logo.jpg", drLogos("logo"))
        End If
        drLogos.Close()
        '
        _nombreTicketFactura = ""
        Dim dt5 As System.Data.DataTableReader = Me._conexion.ConsultaBD_DataTableReader("Select * from CONFIGURACION_FACTURAS")
        If dt5.Read() Then
            ' The cliente column holds a report file name, which is resolved against the Tickets
            ' folder.
            Dim nombreInforme As String = IIf(IsDBNull(dt5("cliente")), "", dt5("cliente"))
            If IO.File.Exists(Application.StartupPath & "\Tickets\" & nombreInforme) Then
                _nombreTicketFactura = Application.StartupPath & "\Tickets\" & nombreInforme
            End If
        End If
        dt5.Close()
        '
        drLogos = Me._conexion.ConsultaBD_DataTableReader("Select * from CONFIGURACION")
        If drLogos.Read() Then
            ' Any value other than "D", and an empty table, leave three decimals turned off.
            If drLogos("cliente") = "D" Then
                _tresDecimales = True
            Else
                _tresDecimales = False
            End If
        Else
            _tresDecimales = False
            ' With no CONFIGURACION row, a default row is written to configuracion_facturas with a
            ' blank footer text and flags 0, 0 and 1.
            Me._conexion.GrabacionBD("INSERT INTO configuracion_facturas(esPieFactRestPV,pieFactPVFacturasRest,clienteLicencia,imprimirCodArtPVFacturasRest) VALUES(0,'',0,1)")
        End If
        drLogos.Close()

    End Sub

    Private Sub _ImpresionVisor(ByVal _rutaInforme As String)

        ' ShowDialog blocks, so the viewer below opens only after the wait form is closed.
        Dim dbPasoMes As New frmEspera(Me._conxApp, Me._atrPosEspera, Me._atrTamEspera, Me._atrColEspera, Me._atrReEspera, Me._atrIdidioma)
        dbPasoMes.ShowDialog()
        dbPasoMes.Dispose()

        Dim _imprimir = New frmGrafico_tpv()
        '
        _imprimir.ReportViewer1.LocalReport.ReportEmbeddedResource = _rutaInforme
        ' Allows the report to load images from file paths, such as the logo paths read in the
        ' constructor, in addition to its embedded content.
        _imprimir.ReportViewer1.LocalReport.EnableExternalImages = True

        ' The viewer is modal and is disposed as soon as the user closes it.
        _imprimir.ShowDialog()
        _imprimir.Dispose()
    End Sub
End Class
