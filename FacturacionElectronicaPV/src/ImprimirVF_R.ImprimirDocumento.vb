' Builds a default ticket layout in the local database, reads print settings, and prints sale
' tickets. CrearDiseñoTicketPredefinido rewrites DatosImpresionTicket as rows 0 to 16, using
' company data plus fixed template text. ImprimirDocumento takes one of two paths. With a printer
' name, it copies its arguments into the PD fields, calls ImprimirTextoPD (which prints through a
' PrintDocument whose PrintPage handler reads those fields), and then cuts the paper with
' CortarTicket. The PD fields are shared state, so they must be filled before ImprimirTextoPD
' runs.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Drawing
Imports System.Threading
Imports System.Timers
Imports Microsoft.Reporting.WinForms
Imports BotonAyuda
Imports System.Management
Imports ThoughtWorks.QRCode.Codec
Imports System.Net.Http
Imports System.Web

Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Fields ending in PD carry ImprimirDocumento's arguments to ImprimirTextoPD, its PrintPage
    ''' handler and TimerPD_Tick, because event handlers receive no such parameters.
    ''' </summary>
    Dim vNumeroDocumentoPD As String
    Dim vImprimirxPD As Boolean
    Dim vImpresoraTextoPD As String
    Dim vAnchoTicketPD As Integer
    Dim vNombreTablaPD As String
    Dim vTexto1PD As String
    Dim vTexto2PD As String
    Dim vImagenLogoPD As System.Drawing.Image
    Dim vNombreCajaTextoPD As String
    Dim vImagenTextoPD As System.Drawing.Image

    Dim ConsultaBD As ConexionNet
    Dim vTamañoLetra As Integer
    Dim TimerPD As System.Windows.Forms.Timer
    ''' <summary>
    ''' Cash register name that ObtenerModoImpresion uses to pick the per-register row in
    ''' ConfiguracionSistema.
    ''' </summary>
    Dim vCajaVenta As String

    ''' <summary>
    ''' Deletes every row first, so repeated calls rebuild the layout instead of adding duplicate
    ''' lines; nLinea fixes the order from 0 to 16.
    ''' </summary>
    Sub CrearDiseñoTicketPredefinido()
        ConsultaBD.Delete_BD_Local("DatosImpresionTicket", "", False, "")
        Dim vSql = ""
        Dim dr As System.Data.DataTableReader = ConsultaBD.ConsultaBD_DataTableReader("SELECT *From ConfiguracionEmpresa")
        If dr.Read Then
            vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 0
            ' Appending "" turns a DBNull name into an empty string, and doubling single quotes
            ' keeps the SQL literal valid, e.g. O'Neil becomes O''Neil.
            vSql = vSql & ",'" & Replace(dr("Nombre_Razon_Social") & "", "'", "''") & "')"
            ConsultaBD.GrabacionBD(vSql)

            vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 1
            vSql = vSql & ",'" & Replace(IIf(IsDBNull(dr("Direccion1")) = True, "", dr("Direccion1")), "'", "''") & "')"
            ConsultaBD.GrabacionBD(vSql)

            vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa,cDetalle_Encabezado1) Values ( " & 2
            vSql = vSql & ",'" & Replace(IIf(IsDBNull(dr("Telefono1")) = True, "", dr("Telefono1")), "'", "''") & "','" & Replace(IIf(IsDBNull(dr("Telefono2")) = True, "", dr("Telefono2")), "'", "''") & "')"
            ConsultaBD.GrabacionBD(vSql)

            vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa,cDetalle_Encabezado1) Values ( " & 3
            ' The date and time from Fecha_Hora_Ticket are stored as text at the moment the layout
            ' is created.
            vSql = vSql & ",'" & Fecha_Hora_Ticket() & "','" & Replace(IIf(IsDBNull(dr("Correo_Empresa")) = True, "", dr("Correo_Empresa")), "'", "''") & "')"
            ConsultaBD.GrabacionBD(vSql)

            vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 4
            vSql = vSql & ",'RFC: " & Replace(IIf(IsDBNull(dr("RNC")) = True, "", dr("RNC")), "'", "''") & "')"
            ConsultaBD.GrabacionBD(vSql)

        End If
        dr.Close()

        ' From here on the rows are fixed template text; tokens such as COD_V1_, NOM_USUARIO and
        ' TICKET_CAJA are stored exactly as written.
        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 5
        vSql = vSql & ",'DETALLE DE TICKET')"
        ConsultaBD.GrabacionBD(vSql)


        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 6
        vSql = vSql & ",'Detalle: ______________________________')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 7
        vSql = vSql & ",'Precio: ______________________COD_V1_')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 8
        vSql = vSql & ",'Cant_-_P_Unitario:___P_Total')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 9
        vSql = vSql & ",'  Forma de Pago: COD_')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 10
        vSql = vSql & ",'SUC: SUC_est cod_doc# 0')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 11
        vSql = vSql & ",'www.miempresa.com en 12 digitos.')"
        ConsultaBD.GrabacionBD(vSql)

        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 12
        vSql = vSql & ",'www.miempresa.com en 12 digitos.')"
        ConsultaBD.GrabacionBD(vSql)


        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 13
        vSql = vSql & ",'Atendido por: NOM_USUARIO+APE_USUARIO  F_Pedido: cod_documento')"
        ConsultaBD.GrabacionBD(vSql)


        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 14
        vSql = vSql & ",'Facturado por: NOM_USUARIO+APE_USUARIO  Num_Factura: FacturaCliente')"
        ConsultaBD.GrabacionBD(vSql)


        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 15
        vSql = vSql & ",'Despachado por: NOM_USUARIO+APE_USUARIO  Hora Venta: HH:mm:ss')"
        ConsultaBD.GrabacionBD(vSql)


        vSql = "Insert into DatosImpresionTicket (nLinea,cNombreEmpresa) Values ( " & 16
        ' A literal tab character is embedded in the stored text, between the register token and
        ' PUNTO_VENTA.
        vSql = vSql & ",'TICKET/CAJA: TICKET_CAJA     " & vbTab & "PUNTO_VENTA')"
        ConsultaBD.GrabacionBD(vSql)

    End Sub

    ''' <summary>
    ''' Returns 1 only when cValor equals "text" in any letter case. A missing row, a NULL value
    ''' ("rojo") or any other value returns 2.
    ''' </summary>
    Function ObtenerModoImpresion(nombre As String) As Integer
        Dim v As Integer = 2
        Dim dato = "rojo"
        Dim query As String
        query = "Select  cValor From ConfiguracionSistema where cDetalle = '" & Replace(nombre, "'", "''") & "' and cCaja='" & Replace(vCajaVenta, "'", "''") & "'"

        Dim dr As System.Data.DataTableReader = ConsultaBD.ConsultaBD_DataTableReader(query)
        If dr.Read Then
            dato = IIf(IsDBNull(dr("cValor")) = True, "rojo", dr("cValor"))
        End If

        dr.Close()

        If LCase(dato) = "text" Then v = 1

        Return v
    End Function


    ''' <summary>
    ''' Checks only whether ContadorFacturas has at least one row; the column values are never read.
    ''' </summary>
    Function ObtenerDiseñoEcuador() As Boolean
        Dim vRsp As Boolean = False
        Dim query As String = "Select *From ContadorFacturas"
        Dim dr As System.Data.DataTableReader = ConsultaBD.ConsultaBD_DataTableReader(query)
        If dr.Read Then
            vRsp = True
        End If
        dr.Close()

        Return vRsp
    End Function

    Friend Sub ImprimirDocumento(ByVal vNombreImpresora As String, ByVal vAnchoTicket As Integer, ByVal vNombreCaja As String, ByVal vNumeroDocumento As Integer, ByVal vNombreTabla As String, ByVal vTexto1 As String, ByVal vTexto2 As String, ByVal vImagenLogo As System.Drawing.Image)
        ' d decides whether the ESC i cut sequence is appended to the text built by
        ' DocumentoImprimir: it is appended only when d is False.
        Dim d = ObtenerDiseñoImpresion()
        If vNombreImpresora.Length > 0 Then
            ' Set locally to 2, so the PrintDocument branch runs; the value 1 would send the built
            ' text straight to PreImprimirDocumento.
            Dim Vmodoimpresion As Integer = 2
            Dim vSoloJSON As Boolean = False

            If vSoloJSON = False Then
                If Vmodoimpresion = 1 Then 'Caso Impresion texto pasar directamente a la impresora
                    Dim d1 As String = DocumentoImprimir(vAnchoTicket, vNumeroDocumento, vTamañoLetra, vNombreTabla, vTexto1, vTexto2, 0, 0, 0, 0)

                    If d = False Then
                        ' Chr(27) Chr(105) is the ESC i byte pair appended to the ticket text.
                        d1 &= Chr(27) & Chr(105) 'Para cortar Ticket
                    End If

                    ' The logo is cleared before the raw text path, so no image goes with it.
                    vImagenLogo = Nothing
                    PreImprimirDocumento(d1, vNombreImpresora, vNombreCaja, d, vNumeroDocumento, vImagenLogo, 0)
                Else


                    ' These assignments must come before ImprimirTextoPD, because
                    ' PrintDoc_PrintPage reads only these fields.
                    vImprimirxPD = False
                    vNumeroDocumentoPD = vNumeroDocumento
                    vImpresoraTextoPD = vNombreImpresora
                    vAnchoTicketPD = vAnchoTicket
                    vNombreTablaPD = vNombreTabla
                    vTexto1PD = vTexto1
                    vTexto2PD = vTexto2
                    vImagenLogoPD = vImagenLogo
                    vNombreCajaTextoPD = vNombreCaja

                    ImprimirTextoPD()

                    'Corrector de control por cada ticket despues de imprimir, para cortar papel, dejarlo aqui en caso de querer cortar despues de imprimir el TXT por nuevas impresoras

                    If vNombreCaja.Length > 0 Then
                        CortarTicket(vNombreImpresora, vNombreCaja, "")
                    End If
                End If
            End If
        Else
            ' Without a printer name the width is forced to 35 before the text is built.
            vAnchoTicket = 35
            Dim d2 As String = DocumentoImprimir(vAnchoTicket, vNumeroDocumento, vTamañoLetra, vNombreTabla, vTexto1, vTexto2, 0, 0, 0, 0)
            If d = False Then
                d2 &= Chr(27) & Chr(105) 'Para cortar Ticket
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cuts with the stored printer and register names, then disables the timer so the cut happens
    ''' once per start.
    ''' </summary>
    Private Sub TimerPD_Tick(sender As Object, e As EventArgs)
        CortarTicket(vImpresoraTextoPD, vNombreCajaTextoPD, "")
        TimerPD.Enabled = False
    End Sub

    Sub ImprimirTextoPD()
        ' An empty printer name shows a message and prints nothing.
        If vImpresoraTextoPD.Length > 0 Then
            ' Printer names containing "text" in any case are skipped by this PrintDocument path.
            If Not (LCase(vImpresoraTextoPD).Contains("text")) Then
                Dim printDoc As New PrintDocument()
                printDoc.PrinterSettings.PrinterName = vImpresoraTextoPD

                ' StandardPrintController prints without the progress dialog that WinForms shows
                ' by default.
                printDoc.PrintController = New StandardPrintController()
                Dim pkCustomSize1 As New System.Drawing.Printing.PaperSource()
                pkCustomSize1.SourceName = "FormSource"
                pkCustomSize1.RawKind = 276
                printDoc.DefaultPageSettings.PaperSource = pkCustomSize1

                ' PrintDoc_PrintPage draws the page from the PD fields filled by
                ' ImprimirDocumento.
                AddHandler printDoc.PrintPage, AddressOf PrintDoc_PrintPage
                Try
                    printDoc.Print()
                Finally
                    ' Runs even if Print throws, so the PrintDocument is always released.
                    printDoc.Dispose()
                End Try
            End If
        Else
            MsgBox("Error al obtener datos Impresora! (VF 4986)", vbInformation)
        End If

    End Sub

End Class
