' Keeps the parameters of the current print job in shared fields, offers lookups against the
' temporary billing tables, customers, deliveries and reservations, and reprints a kitchen
' dispatch ticket. ReimpresionEnvioCocina fills the fields first and then either prints generated
' text directly or drives a PrintDocument whose page handler draws the ticket. The helpers
' existeFactEnvio, ObtenerNumFactEnvio and ObtenerFechaPedidosReserva read par_conexion,
' par_numventa and par_codZona instead of taking them as arguments. Those fields must therefore be
' set before these helpers are called.
Imports System.Drawing.Printing

Partial Public Class ImprimirVF_R

    ''' <summary>
    ''' Holds the sale number as text. The FACTURA_CAB_ENVIO queries compare it against the
    ''' codtienda column inside quotes.
    ''' </summary>
    Dim par_numventa As String
    Dim par_codZona As Long
    Dim par_nomZona As String
    Dim par_nomSalon As String
    Dim par_numCaracteres As Integer
    Dim par_secTicketCorte As String
    Dim par_conexion As ConexionNet
    Dim par_decimales As Integer
    Dim par_idEnvio As Long
    Dim par_impresoraTicket As String

#Region "IMPRIMIR FACTURA - 3"


    ''' <summary>
    ''' Reads only the first matching row. It returns "" when there is no row, and SQL ISNULL plus
    ''' IsDBNull also turn a null value into "".
    ''' </summary>
    Private Function FunctionImporteTotalCliente(ByVal bd As ConexionNet, ByVal numfactura As Long) As String

        Dim valor As String = ""
        Dim sql As String = "SELECT isnull(ImporteTotalCliente,'') as ImporteTotalCliente FROM DetalleCobros_Temp WHERE NumFactura = " & numfactura
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            valor = IIf(IsDBNull(dt("ImporteTotalCliente")), "", dt("ImporteTotalCliente"))
        End If
        dt.Close()
        Return valor
    End Function


    ''' <summary>
    ''' By default it deletes every line of the invoice. Only codigo &gt; -1 with borratodo False
    ''' narrows it to one line, so codigo=5, linea=2 adds "and Codigo = 5 and Linea = 2". If codigo
    ''' is given without linea, it matches Linea = -1.
    ''' </summary>
    Public Sub BorrarDetalle_Factura_Temp(bd As ConexionNet, numVenta As Long, Optional codigo As Long = -1, Optional linea As Integer = -1, Optional borratodo As Boolean = False)
        Dim sql As String = "DELETE FROM [Detalle_Factura_Temp] WHERE NumFactura = " & numVenta
        If codigo > -1 Then
            If Not borratodo Then
                sql = sql & " and Codigo = " & codigo & " and Linea = " & linea
            End If
        End If
        bd.GrabacionBD(sql)

    End Sub
    ''' <summary>
    ''' Leaves the original rows in place. For each matching row it inserts a new row with Anulado=1
    ''' and Origen=ANULACION, and without codigo it does this for every line of the invoice.
    ''' </summary>
    Public Sub AnularDetalle_Factura_Temp(bd As ConexionNet, NumFactura As Long, Optional codigo As Long = -1, Optional linea As Integer = -1)

        Dim sql As String = "SELECT * FROM [Detalle_Factura_Temp] WHERE NumFactura = " & NumFactura
        If codigo > -1 Then
            sql = sql & " and Codigo = " & codigo & " and Linea  = " & linea
        End If
        Dim insertSql As String
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(sql)
        Dim Cantidad As Double
        While dt.Read

            ' Takes the gap between total and unit price, made positive. If the gap is zero it
            ' uses the total instead, so total 12 and unit 4 give 8, while total 4 and unit 4 give
            ' 4.
            Cantidad = dt("PrecioUnitarioTotal") - dt("PrecioUnitario")
            If Cantidad = 0 Then
                Cantidad = dt("PrecioUnitarioTotal")
            Else
                Cantidad = Math.Abs(Cantidad)
            End If
            ' Builds semicolon-separated field=value pairs for Insert_BD_Local rather than an SQL
            ' statement. A value that contains ";" or "=" would shift the pairs.
            insertSql = "NumFactura=" & dt("NumFactura") & ";"
            insertSql = insertSql & "Codigo=" & dt("Codigo") & ";"
            insertSql = insertSql & "Nombre=" & dt("Nombre") & ";"
            insertSql = insertSql & "Udades=" & Cantidad & ";"
            insertSql = insertSql & "Precio1Unidad=" & dt("Precio1Unidad") & ";"
            insertSql = insertSql & "Dto=" & dt("Dto") & ";"
            insertSql = insertSql & "PrecioTotal=" & dt("PrecioTotal") & ";"
            insertSql = insertSql & "ImporteIVA=" & dt("ImporteIVA") & ";"
            ' Any flag other than -1 becomes 0, and Linea below is folded the same way.
            insertSql = insertSql & "IncremeteIVA=" & IIf(dt("IncremeteIVA") = -1, -1, 0) & ";"
            insertSql = insertSql & "Linea=" & IIf(dt("Linea") = -1, -1, 0) & ";"
            ' A null sub-bono code is stored as a single space.
            insertSql = insertSql & "subBonoCodigo=" & IIf(IsDBNull(dt("subBonoCodigo")), " ", dt("subBonoCodigo")) & ";"
            insertSql = insertSql & "plu=" & dt("plu") & ";"
            insertSql = insertSql & "numbono=" & dt("numbono") & ";"
            insertSql = insertSql & "numvale=" & dt("numvale") & ";"
            insertSql = insertSql & "SubBonoTipo=" & dt("SubBonoTipo") & ";"
            insertSql &= "Anulado=1;"
            ' Date and time come from the local clock in the current culture's short formats.
            insertSql = insertSql & "Fecha=" & Now.ToShortDateString & ";"
            insertSql = insertSql & "Hora=" & Now.ToShortTimeString & ";"
            insertSql = insertSql & "PrecioUnitario=" & dt("PrecioUnitario") & ";"
            ' Runs a separate query on every row, although the result is the same for the whole
            ' invoice.
            insertSql = insertSql & "ImporteTotalCliente=" & FunctionImporteTotalCliente(bd, NumFactura) & ";"
            insertSql &= "Origen=ANULACION"

            bd.Insert_BD_Local("Detalle_Factura_temp", insertSql, "", False, "")
        End While
        dt.Close()

    End Sub

#End Region

#Region "PRIVATE"

    ''' <summary>
    ''' True when a pending header (estado = 0) exists for this store value, zone and invoice
    ''' number. Only the existence of a row is checked.
    ''' </summary>
    Private Function existeFactEnvio(ninnum As String, elementoFila As String) As Boolean
        Dim resultado As Boolean = False
        Dim sql As String = "SELECT * FROM FACTURA_CAB_ENVIO where codtienda = '" & par_numventa & "' AND ninnumventa = " & ninnum & " AND codzona = " & par_codZona & " AND numfactura = " & elementoFila & " AND estado = 0"

        Dim dt As DataTableReader
        dt = par_conexion.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            resultado = True
        End If
        dt.Close()
        Return resultado
    End Function
    ''' <summary>
    ''' Same check with estado = 1. The codtienda argument goes into ninnumventa, and the codtienda
    ''' column is compared with par_numventa.
    ''' </summary>
    Private Function ObtenerNumFactEnvio(codtienda As String, codnum As String) As Boolean
        Dim resultado As Boolean = False
        Dim sql As String = "SELECT * FROM FACTURA_CAB_ENVIO where codtienda = '" & par_numventa & "' AND ninnumventa = " & codtienda & " AND codzona = " & par_codZona & " AND numfactura = " & codnum & " AND estado = 1"

        Dim dt As DataTableReader
        dt = par_conexion.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            resultado = True
        End If
        dt.Close()
        Return resultado
    End Function

#End Region

    ''' <summary>
    ''' Falls back to "Cliente" when no customer matches.
    ''' </summary>
    Public Function ObtenerNombreClienteXCodigo(ByVal bd As ConexionNet, ByVal codigo As Long) As String
        Dim valor As String = "Cliente"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT Nombre, Apellidos FROM Clientes WHERE Codigo = " & codigo)
        If dt.Read Then
            valor = dt("Nombre") & " " & dt("Apellidos")
        End If
        dt.Close()
        Return valor
    End Function

    Public Function ObtenerObservacionesEntrega(ByVal bd As ConexionNet, ByVal numventa As Long) As String
        Dim valor As String = ""
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT Observaciones FROM Entregas WHERE NumVenta = " & numventa)
        If dt.Read Then
            valor = IIf(IsDBNull(dt("Observaciones")), "", dt("Observaciones"))
        End If
        dt.Close()
        Return valor
    End Function

    Public Function ObtenerFechaPedidosReserva(ByVal codmesa As Long) As String
        Dim valor As String = ""
        ' Style 103 formats the date as dd/mm/yyyy, and only the first reservation of the table is
        ' used.
        Dim sql As String = "SELECT convert(nvarchar(20), Fecha, 103) AS Nombre FROM Reservas WHERE CodMesa = " & codmesa
        Dim dt As DataTableReader
        dt = par_conexion.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            valor = IIf(IsDBNull(dt("Nombre")), "", dt("Nombre"))
        End If
        dt.Close()
        Return valor
    End Function

#Region "REIMPRESION ENVIO COCINA"

    ''' <summary>
    ''' Stores every argument in the shared fields before printing, because the text generator and
    ''' the page handler read them from there.
    ''' </summary>
    Public Sub ReimpresionEnvioCocina(ByVal numCaracteres As Integer, ByVal numVenta As Long, ByVal numdecimales As Integer, ByVal impticket As String, ByVal idEnvio As Long, ByVal codZona As Long, ByVal nomZona As String, ByVal nomSalon As String)
        par_numCaracteres = numCaracteres
        par_numventa = numVenta
        par_decimales = numdecimales
        par_impresoraTicket = impticket
        par_codZona = codZona
        par_nomZona = nomZona
        par_nomSalon = nomSalon
        par_idEnvio = idEnvio
        par_secTicketCorte = obtenerSecuenciaCorte(2)
        ' Mode 1 sends raw text with the cut sequence. Any other mode prints graphically and cuts
        ' afterwards.
        Dim modoImpresion As Integer = ObtenerModoImpresion(impticket)
        ' An empty printer name prints nothing and only shows a message.
        If par_impresoraTicket.Length > 0 Then
            If modoImpresion = 1 Then
                Dim texto As String = GenerarTextoEnvioCocina()
                If texto.Length > 0 Then
                    texto &= vbCrLf
                    ImprimirTextoDirecto(texto, par_impresoraTicket, par_secTicketCorte, False, -1, Nothing, 0)
                End If
            Else
                ' Printers whose name contains "pdf" in any case are skipped in graphical mode, so
                ' nothing is printed.
                If Not LCase(par_impresoraTicket).Contains("pdf") Then
                    Using pd As New PrintDocument()
                    pd.PrinterSettings.PrinterName = par_impresoraTicket
                    ' StandardPrintController prints without the progress dialog.
                    pd.PrintController = New StandardPrintController()
                    Dim ps As New PaperSource()
                    ps.SourceName = "Custom"
                    ps.RawKind = 276
                    pd.DefaultPageSettings.PaperSource = ps
                    ' Print returns after the handler has drawn the pages, so the cut is sent
                    ' after the ticket content.
                    AddHandler pd.PrintPage, AddressOf EnvioCocina_PrintPage
                    pd.Print()
                    If par_secTicketCorte.Length > 0 Then
                        CortarTicket(par_impresoraTicket, par_secTicketCorte, "")
                    End If
                    End Using
                End If
            End If
        Else
            MsgBox("No hay impresora de tickets configurada.", MsgBoxStyle.Information)
        End If
    End Sub

#End Region

End Class
