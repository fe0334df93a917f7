' Handles the startup and the fiscal status query of the invoice lookup form. On load it reads the
' issuer's fiscal data from the database into fields and a shared series value, checks whether
' separate invoice and ticket numbering exists, adjusts buttons and grid columns, fills the lookup
' lists and sorts the grid by its first column in descending numeric order. The query routine
' takes the selected grid row, builds a filter string and an XML request from it, sends it through
' ComunicacionPV and shows the returned status in a message box. crearEmisor must run before any
' query, because the query relies on the emitter code, emission point and local series that it
' stores.
Imports System.ComponentModel
Imports System.Globalization
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.Threading
Imports System.Xml
Imports FirmaXadesNet
Imports ProgressBarDemo

Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    Private ds As DataSet
    ''' <summary>
    ''' When True, the query takes the row id from the _idTrans column and filters only FS
    ''' documents; otherwise it uses the Mensaje column and the FT or other-type filter.
    ''' </summary>
    Private impuestoIncluido As Boolean
    ''' <summary>
    ''' Only TieneDobleNumeracion sets this, and only to True; when True the form shows separate
    ''' Facturas and Tickets buttons.
    ''' </summary>
    Private doble As Boolean
    ''' <summary>
    ''' An empty value keeps the TipoEnvio column hidden; the value is also passed on to
    ''' ConsultaDatosWR.
    ''' </summary>
    Private provinciaEmisor As String
    Private emi As EmisorPV
    ''' <summary>
    ''' Test-server flag read from the database and passed with each query.
    ''' </summary>
    Private prubas As Boolean
    ''' <summary>
    ''' puntoEmision and codigoEmisor are both filled from the same CODIGOEMISOR column in
    ''' crearEmisor; puntoEmision names a folder under the application's startup path.
    ''' </summary>
    Private puntoEmision As String
    Private codigoEmisor As String
    ''' <summary>
    ''' Holds the last query response; it stays Nothing when the service returns nothing.
    ''' </summary>
    Private xmlrespuesta As XmlDocument

    Private Sub frmConsultaFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LblRehacer.Text = ""
        grid_Facturas.BackgroundColor = Color.White
        dpDesde.Value = Date.Now
        dpHasta.Value = Date.Now
        ds = New DataSet

        lblPais.Text = "CJ_REG_FISCAL_0"

        'Control de cuentas dobles
        TieneDobleNumeracion()

        ' The numbering check runs before the button layout below, and crearEmisor runs before any
        ' query because it fills puntoEmision, codigoEmisor and the shared serieLocal.
        provinciaEmisor = FuncionesComunes.ObtenerProvinciaEmisor(Principal.bd)
        emi = crearEmisor()
        prubas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If provinciaEmisor.Length > 0 Then
            grid_Facturas.Columns("TipoEnvio").Visible = True
        End If

        'Si tiene doble numeracion, modificamos la manera en que aparecen losbotones y el ancho de boton
        If doble Then
            btnFactura.Text = "Facturas"
            btnTicket.Text = "Tickets"
            ' Makes the invoice button 10 pixels narrower than the ticket button that becomes
            ' visible next.
            btnFactura.Width = btnTicket.Width - 10
            btnTicket.Visible = True
        End If


        If grid_Facturas.RowCount > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        CargaClientesFE()
        CargaClientes()
        CargarSeries()
        ' OrdenarGrid runs after the loaders so its descending order applies to whatever rows they
        ' add.
        OrdenarGrid()
    End Sub

    Public Sub OrdenarGrid()
        '  Default order is descending
        grid_Facturas.Columns(0).SortMode = DataGridViewColumnSortMode.Programmatic
        grid_Facturas.Sort(grid_Facturas.Columns(0), System.ComponentModel.ListSortDirection.Descending)

    End Sub

    Private Sub sort(sender As Object, e As DataGridViewSortCompareEventArgs) Handles grid_Facturas.SortCompare

        ' Only column 0 is compared numerically; other columns keep the grid's default comparison
        ' because Handled stays False. Compared as text, "9" comes after "10"; here 10 > 9, so
        ' descending order puts 10 first.
        If e.Column.Index = 0 Then
            Dim d1, d2 As Decimal
            ' A null cell counts as "0", and text that fails to parse leaves the value at 0 from
            ' TryParse, so such rows sort as zero. Separators follow the current culture.
            Dim f1 = Decimal.TryParse((If(e.CellValue1, "0")).ToString(), NumberStyles.Any, CultureInfo.CurrentCulture, d1)
            Dim f2 = Decimal.TryParse((If(e.CellValue2, "0")).ToString(), NumberStyles.Any, CultureInfo.CurrentCulture, d2)
            e.SortResult = d1.CompareTo(d2)
            e.Handled = True
        End If

    End Sub

    Private Sub btnCerrarFactura()

        ' The id comes from the current row, and impuestoIncluido decides which column supplies
        ' it.
        Dim id As Long = -1

        If Not impuestoIncluido Then
            id = grid_Facturas.CurrentRow.Cells("Mensaje").Value
        Else
            id = grid_Facturas.CurrentRow.Cells("_idTrans").Value
        End If

        Dim tipo As String = grid_Facturas.CurrentRow.Cells("Tipo").Value
        Dim fecha As Date = grid_Facturas.CurrentRow.Cells("FechaVenta").Value
        Dim cadId As String = CStr(id)

        ' The filter starts with "S0" plus the two-digit sale month, for example "S003" for March.
        ' FT rows also require TipoDocumento FC, and every row adds the local series match when
        ' serieLocal is set.
        Dim sql As String = "S0" & fecha.ToString("MM") & ""

        If tipo = "FT" Then
            If FuncionesComunes.serieLocal.Length > 0 Then
                sql = sql & " AND xmlcomprobante LIKE '%<Serie>" & FuncionesComunes.serieLocal
            End If
            sql += " AND TipoDocumento = 'FC'"

        Else
            If FuncionesComunes.serieLocal.Length > 0 Then
                sql = sql & " AND xmlcomprobante LIKE '%<Serie>" & FuncionesComunes.serieLocal
            End If
        End If

        ' With tax included, the whole filter is rebuilt for FS documents, which discards the
        ' result of the branch above.
        If impuestoIncluido Then
            sql = "S0" & fecha.ToString("MM") & " AND tipoDocumento = 'FS'"
            If FuncionesComunes.serieLocal.Length > 0 Then
                sql = sql & " AND xmlcomprobante LIKE '%<Serie>" & FuncionesComunes.serieLocal
            End If
        End If

        ' Month and two-digit year are passed to ConsultaGuiPV separately, for example "03" and
        ' "24".
        Dim mes = fecha.ToString("MM")
        Dim anio = fecha.ToString("yy")

        ' These placeholders fill the remaining ConsultaGuiPV arguments; only _tP carries a value.
        Dim _cufe As String = ""
        Dim _prov As String = ""
        Dim _tP As String = "32"
        Dim _tV As String = ""
        Dim _tD As String = ""
        Dim _tA As String = ""
        Dim _tL As String = ""
        Dim _nif As String = ""
        Dim _nom As String = ""


        Dim gui As New ConsultaGuiPV(cadId, emi, sql, "NA", mes, anio, _cufe, _prov, _tP, _tV, _tD, _tA, _tL, _nif, _nom)
        Dim xDoc = gui.CreaXMLFacturaElectronica()


        'llamada al servicio
        Dim consDto As New RecepcionPV
        consDto.comprobanteXml = xDoc.OuterXml
        Dim conPV As New ComunicacionPV

        'consultar validez facturas
        conPV.xmlRespuesta = Nothing
        ' The service folder is the startup path plus puntoEmision, and the XML built above
        ' travels in RecepcionPV.comprobanteXml.
        xmlrespuesta = conPV.ConsultaDatosWR(Application.StartupPath + "\" + puntoEmision, codigoEmisor, consDto, prubas, provinciaEmisor)


        ' A Nothing response ends the query without showing any message.
        If Not IsNothing(xmlrespuesta) Then
            Dim raiz As XmlElement = xmlrespuesta.DocumentElement
            Dim cod As String = ""

            ' The status comes from the first codigo element, and the lookup runs only when the
            ' response text contains that word.
            If xmlrespuesta.OuterXml.Contains("codigo") Then
                cod = xmlrespuesta.GetElementsByTagName("codigo")(0).InnerText
            End If
            If cod.Length > 0 Then

                ' Codes 00 to 04 are replaced by readable labels; any other code is shown as
                ' received.
                Select Case cod
                    Case "00"
                        cod = "Recepción en cola de envío"
                    Case "01"
                        cod = "Rechazado por Estructura"
                    Case "02"
                        cod = "Rechazado por Firma Digital"
                    Case "03"
                        cod = "Rechazado por Contribuyente Emisor Inhabilitado"
                    Case "04"
                        cod = "Rechazado por Comprobante Duplicado"
                End Select

                ' The message is built from the first numeroComprobante, the start and end times,
                ' the dgiiQR value and the status.
                Dim msg As String = "Número comprobante: " & xmlrespuesta.GetElementsByTagName("numeroComprobante")(0).InnerText
                msg = msg & vbCrLf & "Inicio: " & xmlrespuesta.GetElementsByTagName("fechaHoraInicioNumero")(0).InnerText
                msg = msg & vbCrLf & "Fin: " & xmlrespuesta.GetElementsByTagName("fechaHoraFinNumero")(0).InnerText
                msg = msg & vbCrLf & "QR CUFE: " & xmlrespuesta.GetElementsByTagName("dgiiQR")(0).InnerText
                msg = msg & vbCrLf & "Estado: " & cod
                MsgBox(msg, MsgBoxStyle.Information, "Consulta Fiscal")
            Else
                ' Reached when no codigo was found or its text is empty.
                MsgBox("No se ha obtenido respuesta válida del Servicio.", MsgBoxStyle.Information, "Consulta Fiscal")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Loads the issuer from the first row of a join across the fiscal, tax, billing point, country
    ''' and country e-invoicing tables. When no row matches, it returns Nothing and leaves
    ''' puntoEmision, codigoEmisor and serieLocal unchanged.
    ''' </summary>
    Private Function crearEmisor() As EmisorPV

        Dim emi As EmisorPV = Nothing
        Dim sql As String = "SELECT TOP 1 ISNULL(RF.CJ_RF_RAZON_SOCIAL,'') AS RAZON_SOCIAL, ISNULL(RF.CJ_RF_CUSTOMER_ID, '') AS RIF, " & _
                             "ISNULL(RT.CJ_RT_DIREC1, '') AS DIRECCIONMATRIZ, ISNULL(RT.CJ_RT_TELEFONO1, '') AS TELEFONO, " & _
                             "ISNULL(RT.CJ_RT_EMAIL,'') AS EMAIL, ISNULL(RT.CJ_RT_CITY_ID_DIREC1, '') AS COMUNA, " & _
                             "ISNULL(RF.CJ_RF_POSTAL_CODE,'') AS CODIGOPOSTAL, ISNULL(RF.CJ_RF_FISCAL_ADDRESS3, '') AS CIUDAD, " & _
                             "ISNULL(RP.CJ_RP_NOMBRE_PAIS, '') AS PAIS, ISNULL(PFE.CJ_PFE_CODIGO_EMISOR, '') AS CODIGOEMISOR, " & _
                             "ISNULL(PFP.CJ_PFP_SERIE_LOCAL, '') AS SERIECP " & _
                             "FROM CJ_REG_FISCAL_TABLE RF " & _
                             "INNER JOIN CJ_REG_TAX_COM_TABLE RT ON RT.CJ_RT_CUSTOMER_ID = RF.CJ_RF_CUSTOMER_ID " & _
                             "INNER JOIN CJ_PUNTO_FACTURACION_PV_TABLE PFP ON RF.CJ_RF_CUSTOMER_ID = PFP.CJ_PFP_CODIGO_CRM " & _
                             "INNER JOIN CJ_REG_PAIS_TABLE RP ON RP.CJ_RP_PAIS = RT.CJ_RT_PAIS_DIREC1 " & _
                             "INNER JOIN CJ_PAIS_FE_TABLE PFE ON RT.CJ_RT_PAIS_DIREC1 = PFE.CJ_PFE_CODIGO_PAIS "
        Dim lista As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If lista.Read() Then
            ' Each column falls back to an empty string on DBNull, so EmisorPV receives no
            ' database nulls from here.
            emi = New EmisorPV(IIf(IsDBNull(lista("RAZON_SOCIAL")) = True, "", lista("RAZON_SOCIAL")),
                                                IIf(IsDBNull(lista("RIF")) = True, "", lista("RIF")),
                                                IIf(IsDBNull(lista("DIRECCIONMATRIZ")) = True, "", lista("DIRECCIONMATRIZ")), IIf(IsDBNull(lista("COMUNA")) = True, "", lista("COMUNA")),
                                                IIf(IsDBNull(lista("CIUDAD")) = True, "", lista("CIUDAD")),
                                                IIf(IsDBNull(lista("PAIS")) = True, "", lista("PAIS")),
                                                IIf(IsDBNull(lista("CODIGOPOSTAL")) = True, "", lista("CODIGOPOSTAL")),
                                                IIf(IsDBNull(lista("TELEFONO")) = True, "", lista("TELEFONO")),
                                                IIf(IsDBNull(lista("EMAIL")) = True, "", lista("EMAIL")),
                                                IIf(IsDBNull(lista("SERIECP")) = True, "", lista("SERIECP")))

            puntoEmision = IIf(IsDBNull(lista("CODIGOEMISOR")) = True, "", lista("CODIGOEMISOR"))

            codigoEmisor = IIf(IsDBNull(lista("CODIGOEMISOR")) = True, "", lista("CODIGOEMISOR"))
            ' serieLocal is shared through FuncionesComunes, and btnCerrarFactura adds it to its
            ' filter whenever it is non-empty.
            FuncionesComunes.serieLocal = IIf(IsDBNull(lista("SERIECP")) = True, "", lista("SERIECP"))
        End If
        ' The reader is closed whether or not a row was found.
        lista.Close()
        Return emi

    End Function


    ''' <summary>
    ''' Any row of type FT in CJ_NCF_TABLE turns doble on; when there is no such row, doble keeps
    ''' its previous value.
    ''' </summary>
    Public Sub TieneDobleNumeracion()

        Dim db = Principal.bd.ConsultaBD_DataTableReader("Select * FROM CJ_NCF_TABLE where CJ_tipo = 'FT'")
        If db.Read() Then
            doble = True
        End If
        db.Close()
    End Sub

    ''' <summary>
    ''' Sets lblPais to the first fiscal record's ADDRESS2 value, or to an empty string when that
    ''' value is null; when the table has no rows, the label is left unchanged.
    ''' </summary>
    Public Sub CargarPais()

        Dim sql As String = ""
        Dim db = Principal.bd.ConsultaBD_DataTableReader("SELECT CJ_REG_FISCAL_TABLE.CJ_RF_FISCAL_ADDRESS2 as Provincia, " _
        & "ISNULL(CJ_REG_FISCAL_TABLE.CJ_RF_FISCAL_ADDRESS2, '') AS Sucursal " _
        & "FROM CJ_REG_FISCAL_TABLE")
        If db.Read() Then

            lblPais.Text = IIf(IsDBNull(db("Sucursal")) = True, "", db("Sucursal"))
        End If
        db.Close()

    End Sub
End Class
