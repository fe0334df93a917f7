' Builds a fixed-width text report of a cash-register close from a Visual FoxPro database reached
' through ConexionBD, then shows it in a ticket form. The constructor loads the two shop header
' lines, the register number and the ticket settings. CrearListadoCajaDiariaGeneralFormatoTicket
' builds a second Listado and runs ThreadSecundarioCajaDiariaGeneralTicket on a worker thread,
' which fills that copy's texto field. Meanwhile it keeps the UI responsive behind a wait window
' until the thread ends, then passes texto to frmTicketPantalla. The report totals contributions,
' withdrawals, collections, extra-sales and collections by payment form from tables filtered by
' num_cierre (the close) and numcierre (the register). The private padding helpers lay every line
' out to columnasTactilCuadre characters.
Imports System.Data.OleDb

''' <summary>
''' Clase que genera el listado de Cuadre y Cierre de Caja de Empleado sobre un periodo dado de tiempo
''' </summary>
Public Class Listado
    Private ventanaEspera As Utilidades.frmEspera
    ''' <summary>
    ''' Header lines printed first on the ticket; filled by the constructor from the first row of
    ''' indicescierrecaja, and left empty when that table has no row or the columns are null.
    ''' </summary>
    Private tiendaD As String = ""
    Private tiendaC As String = ""
    Private bdTemporal As ConexionBD.ConexionBD 'Base de datos temporal
    Private UT As Utilidades.Utilidades1
    Private tipoPrograma As String
    Private unicaCaja As Boolean
    Private conn As OleDb.OleDbConnection             'Conexion con la Base de Datos
    Private espera_posicionTabla As System.Drawing.Point
    Private espera_tamTabla As Size
    Private espera_colorTabla As Redimensionar.Colorear
    Private espera_Redimensionar As Redimensionar.Redimensionar
    Private tipoImpresion As String             'Tipo de listado (matricial o formato ticket)
    Private desde As Date                       'Fecha inicial del listado
    Private hasta As Date                       'Fecha final del listado
    Private completo As Boolean                 'Listado completo o no
    Private cierreCaja As Long = -1             'Cierre de Caja que se quiere listar
    Private numCierre As Integer = 0     'Dato sobre el num de cierre de caja
    Private tipoCierre As String = ""
    Private diferimiento As String = ""
    ''' <summary>
    ''' Ticket width in characters, used by every padding helper and by the separator line; the
    ''' constructor overwrites it with the numfac column of tipocierre, or 1 when that column is
    ''' null.
    ''' </summary>
    Private columnasTactilCuadre As Integer = 40
    Private tipoLetra As String = ""
    Private impresoraTicket As String = ""
    ''' <summary>
    ''' Decimal places passed to FormatNumber for every printed amount; it is not reassigned
    ''' anywhere in this class.
    ''' </summary>
    Private decimalesTactilCuadre As Integer = 2
    ''' <summary>
    ''' Written once, at the end of the worker thread, on the auxiliary instance; the caller reads
    ''' it only after the thread's IsAlive turns False, so the two threads never touch it at the
    ''' same time.
    ''' </summary>
    Private texto As String = "" 'donde guarda la cadena de salida
    Private listadoAuxiliar As Listado 'Objeto listado para ejecutar en hilo secundario
    Private hiloListado As System.Threading.Thread 'Hilo donde ejecutaré el listado


    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _
                   ByVal _posicionEspera As System.Drawing.Point, ByVal _tamañoEspera As System.Drawing.Size, _
                    ByVal _colorEspera As Redimensionar.Colorear, ByVal _tamEspera As Redimensionar.Redimensionar, _
                    ByVal _tipo_programa As String)
        bdTemporal = _bd
        UT = _ut
        tipoPrograma = _tipo_programa
        ' The connection is taken from the shared ConexionBD object, so every Listado built with
        ' the same _bd queries the same database, including the auxiliary instance created for the
        ' worker thread.
        conn = bdTemporal.conexion  'Cargo la conexión del objeto _bd
        espera_posicionTabla = _posicionEspera
        espera_tamTabla = _tamañoEspera
        espera_colorTabla = _colorEspera
        espera_Redimensionar = _tamEspera

        'Cargo los datos del cierre de caja
        Dim consulta As String = "select * from indicescierrecaja"
        ' Only the first row is read, so a table with several rows supplies its first D and C
        ' values.
        Dim rs As OleDbDataReader = bdTemporal.ConsultaBD(consulta)

        If rs.Read Then
            tiendaD = IIf(IsDBNull(rs("D")), "", rs("D"))
            tiendaC = IIf(IsDBNull(rs("C")), "", rs("C"))
        End If

        'Obtengo el num de cierre de caja
        Dim disco_num As String = _ut.disco_num
        Dim proc As String = _ut.proc
        ' The register counter table name is built by appending the disk number and the processor
        ' string from Utilidades to "numcierre_"; when it has no row, numCierre stays 0 and the
        ' next queries look for register 0.
        consulta = "select numcierre from numcierre_" & disco_num & proc & " "
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then numCierre = rs("numcierre")
        rs.Close()

        'Obtengo el tipo de cierre de caja de la BD
        consulta = "select * from tipocierre where numcierre = " & numCierre & " "
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            tipoCierre = IIf(IsDBNull(rs("tipocierre")), "", rs("tipocierre"))
            ' The Integer field takes a string default here, which Visual Basic converts, so a
            ' null numfac gives a one-column ticket.
            columnasTactilCuadre = IIf(IsDBNull(rs("numfac")), "1", rs("numfac"))
            tipoLetra = IIf(IsDBNull(rs("fuente")), "", rs("fuente"))
            impresoraTicket = IIf(IsDBNull(rs("impresora")), "", rs("impresora"))
        End If

        ' Rewriting the query text turns "select * from tipocierre where ..." into the same select
        ' on the diferimiento table, with the register filter kept; the value read next is that
        ' table's tipocierre column.
        consulta = consulta.Replace("tipocierre", "diferimiento")
        rs = bdTemporal.ConsultaBD(consulta)

        If rs.Read Then diferimiento = rs("tipocierre")

        rs.Close()
    End Sub

    ''' <summary>
    ''' Obtiene el disco y el procesador donde se almacena la base de datos del programa
    ''' </summary>
    ''' <param name="disco">disco donde esta la bd</param>
    ''' <param name="procesador">procesador donde esta la bd</param>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        ' The connection string points at a Visual FoxPro database container under the
        ' application's startup folder and uses the vfpoledb provider; Open throws if the file or
        ' provider is missing.
        Dim cadena As String = "Provider=vfpoledb;Data Source= " & Application.StartupPath & "\refs\datos\A1refcont.dbc;"
        Dim cn As New OleDb.OleDbConnection(cadena)
        Dim consulta As String
        'Abro la conexion con la BD
        cn.Open()

        ' A separate ConexionBD wraps this master connection, so the query below does not go
        ' through bdTemporal.
        Dim bdmaestra As New ConexionBD.ConexionBD(cn, Utilidades.Utilidades1.E_TipoBD.DBC, Utilidades.Utilidades1.constructor)

        consulta = "Select disco, procesador from busqueda"
        Dim rs As OleDbDataReader = bdmaestra.ConsultaBD(consulta)

        ' Both ByRef outputs were reset to empty strings above, so callers get empty values when
        ' busqueda has no row.
        If rs.Read Then
            disco = rs("disco")
            procesador = rs("procesador")
        End If

        ' Closing the connection ends this lookup; the wrapper object is not reused afterwards.
        cn.Close()
    End Sub

    ''' <summary>
    ''' Passing False requires an earlier call with True, because ventanaEspera is created only there.
    ''' </summary>
    Private Sub ComprobarTreadListado(ByVal mostrar As Boolean)
        If mostrar Then
            'Mostramos la información de una espera
            ventanaEspera = New Utilidades.frmEspera("Generando Listado de caja diaria general")
            ventanaEspera.Show()
        Else
            'Ocultamos la información de una espera
            ventanaEspera.Cerrar()
        End If
    End Sub

    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket(ByVal desde As Date, _
                                                     ByVal hasta As Date, _
                                                     ByVal List_Completo As Boolean, _
                                                     ByVal tiendaSel As String, _
                                                     Optional ByVal numCierre As Long = -1)
        ' A fresh instance is built so the worker thread owns its own report fields; its
        ' constructor runs again and reloads the header, register number and ticket settings from
        ' the same database.
        Me.listadoAuxiliar = New Listado(bdTemporal, UT, espera_posicionTabla, espera_tamTabla, espera_colorTabla, espera_Redimensionar, tipoPrograma)
        listadoAuxiliar.desde = desde
        listadoAuxiliar.hasta = hasta
        ' The optional parameter shadows the numCierre field; its value goes into cierreCaja on
        ' the copy, while the copy's numCierre keeps the register number read by its constructor.
        ' With the default of -1, the cierrecaja header lookup in the worker is skipped.
        listadoAuxiliar.cierreCaja = numCierre
        Me.hiloListado = New System.Threading.Thread(AddressOf listadoAuxiliar.ThreadSecundarioCajaDiariaGeneralTicket)
        hiloListado.Start()


        ' The wait window is opened after Start, so it appears while the worker is already
        ' running.
        Me.ComprobarTreadListado(True)
        Dim SeguirTread As Boolean = True
        ' Polls the thread while DoEvents keeps the form painting and handling messages; on the
        ' pass that sees the thread finished, the wait window is closed and the loop exits. Each
        ' pass checks IsAlive before DoEvents, so at least one message pump runs even when the
        ' thread ends at once.
        Do
            SeguirTread = Me.hiloListado.IsAlive
            Application.DoEvents()

            If SeguirTread = False Then
                Me.ComprobarTreadListado(False)
            End If
        Loop While SeguirTread
        ' The text comes from the worker's copy, but the close type and font come from this
        ' instance; both were loaded by the same constructor queries, so they match the copy's own
        ' values.
        Dim frmTicket As New frmTicketPantalla(Me.listadoAuxiliar.texto, Me.tipoCierre, Me.tipoLetra)
        frmTicket.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the whole ticket into a local string and only assigns it to texto at the end, so the
    ''' field holds either nothing or the finished report. Each section sums one table for this
    ''' close and register, adds or subtracts it from totalMovimientos, and prints count and amount
    ''' lines through LineaCantidadValor.
    ''' </summary>
    Private Sub ThreadSecundarioCajaDiariaGeneralTicket()
        Dim salida As String = ""
        Dim formasPago As New Dictionary(Of String, Double)
        Dim totalMovimientos As Double = 0
        'DATOS PENDIENTES
        Dim pendienteAportes As Double = 0
        Dim numPendienteAportes As Integer = 0
        Dim pendienteRecogidas As Double = 0
        Dim numPendienteRecogidas As Integer = 0
        Dim pendienteExtraVenta As Double = 0
        Dim numPendienteExtraVenta As Integer = 0
        Dim saldoAnterior As Double = 0
        Dim retirado As Double = 0
        Dim pagado As Double = 0
        Dim consulta As String = ""

        salida = tiendaD & vbCrLf
        salida = salida & tiendaC & vbCrLf
        salida = salida & vbCrLf
        salida &= " Corte de Caja Detallado" & vbCrLf
        salida = salida & vbCrLf
        salida = salida & "num Cierre Caja   " & Me.cierreCaja & vbCrLf
        salida = salida & "num Cuadre Caja   " & Me.numCierre & vbCrLf
        salida = salida & "Fecha " & desde.ToShortDateString & vbCrLf

        Dim rs As OleDbDataReader
        Dim diferencia As Double = 0
        ' Close numbers of zero or less, such as the default -1, skip the manager and time lines;
        ' diferencia then stays 0 for the final "Diferencia cuadre" line.
        If (Me.cierreCaja > 0) Then
            consulta = "select tiempocuadre, diferencia, encargado from cierrecaja where num_cierre = " & Me.cierreCaja
            rs = bdTemporal.ConsultaBD(consulta)

            If rs.Read Then
                Dim tiempoCuadre As String = rs("tiempocuadre")
                diferencia = CDbl(IIf(IsDBNull(rs("diferencia")), 0, rs("diferencia")))
                Dim encargado As String = CStr(IIf(IsDBNull(rs("encargado")), "", rs("encargado")))
                salida = salida & "Encargado » " & encargado & vbCrLf
                salida = salida & "Fecha » " & tiempoCuadre & vbCrLf
            End If
        End If
        salida = salida & vbCrLf

        'DATOS APORTADOS
        Dim importe As Double = 0
        Dim numAportes As Integer = 0
        Dim totalAportes As Double = 0
        ' The ".F." literal is the Visual FoxPro false value, so cancelled contributions are left
        ' out. sum() returns null when no row matches, which the IIf below turns into 0, while
        ' count(*) returns 0.
        consulta = "select sum(importe) as importe, count(*) as num from aportes where num_cierre = " & Me.cierreCaja & " and numcierre = " & Me.numCierre & " and anulado = .F."
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numAportes = CInt(rs("num"))
            totalAportes = importe
            totalMovimientos += importe
        End If
        Dim numRetiradas As Integer = 0
        Dim totalRetiradas As Double = 0
        ' Withdrawals of type 'A' count against contributions and are subtracted from
        ' totalMovimientos.
        consulta = "select sum(importe) as importe, count(*) as num from retiradas where num_cierre = " & Me.cierreCaja & " and retiradas.numcierre = " & Me.numCierre & " and tipo = 'A'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numRetiradas = CInt(rs("num"))
            totalRetiradas = importe
            totalMovimientos -= importe
        End If
        ' When either count is non-zero, both section headers are printed, even if one of them has
        ' no line under it.
        If numAportes > 0 Or numRetiradas > 0 Then
            salida &= "--- APORTES ---" & vbCrLf
            ' FormatNumber followed by CDbl rounds the amount to decimalesTactilCuadre places
            ' through a string that uses the current culture, and both steps read that same
            ' culture.
            If numAportes > 0 Then salida = salida & LineaCantidadValor(CStr(numAportes), "", CDbl(FormatNumber(totalAportes, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
            salida &= "--- RETIRADAS ---" & vbCrLf
            If numRetiradas > 0 Then salida = salida & LineaCantidadValor(CStr(numRetiradas), "", CDbl(FormatNumber(totalRetiradas, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        End If
        consulta = "select sum(total) as total, count(*) as num from aportes_pendientes where num_cierre = " & Me.cierreCaja & " and aportes_pendientes.numcierre = " & Me.numCierre & " and anulado = .F."
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            Dim totalPendiente As Double = CDbl(IIf(IsDBNull(rs("total")), 0, rs("total")))
            ' The pending amount is the pending-table total minus what was already contributed;
            ' for example, a pending total of 150 with 100 contributed leaves 50, which is printed
            ' only when it is above zero.
            pendienteAportes = totalPendiente - totalAportes
            numPendienteAportes = CInt(rs("num"))
        End If

        'DATOS RECOGIDA
        importe = 0
        Dim numRecogidas As Integer = 0
        Dim totalRecogidas As Double = 0
        consulta = "select sum(importe) as importe, count(*) as num from recogidas where num_cierre = " & Me.cierreCaja & " and recogidas.numcierre = " & Me.numCierre & " and recogidas.tipo = 'R'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numRecogidas = CInt(rs("num"))
            totalRecogidas = importe
            totalMovimientos += importe
        End If
        Dim numDevRecogidas As Integer = 0
        Dim totalDevRecogidas As Double = 0
        ' Withdrawals of type 'R' act as refunds of collections: they are subtracted from
        ' totalMovimientos and printed negated under their own header.
        consulta = "select sum(importe) as importe, count(*) as num from retiradas where num_cierre = " & Me.cierreCaja & " and retiradas.numcierre = " & Me.numCierre & " and tipo = 'R'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numDevRecogidas = CInt(rs("num"))
            totalDevRecogidas = importe
            totalMovimientos -= importe
        End If
        If numRecogidas > 0 Or numDevRecogidas > 0 Then
            salida &= "--- RECOGIDAS ---" & vbCrLf
            If numRecogidas > 0 Then salida = salida & LineaCantidadValor(CStr(numRecogidas), "", CDbl(FormatNumber(totalRecogidas, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
            salida &= "--- DEVOLUCIONES RECOGIDA ---" & vbCrLf
            ' The refund amount is negated only for display; totalDevRecogidas itself stays
            ' positive and was already subtracted above.
            If numDevRecogidas > 0 Then salida = salida & LineaCantidadValor(CStr(numDevRecogidas), "", CDbl(FormatNumber(-totalDevRecogidas, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        End If
        consulta = "select sum(total) as total, count(*) as num from recogidas_pendientes where num_cierre = " & Me.cierreCaja & " and recogidas_pendientes.numcierre = " & Me.numCierre & " and recogidas_pendientes.tipo = 'R'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            Dim totalPendiente As Double = CDbl(IIf(IsDBNull(rs("total")), 0, rs("total")))
            pendienteRecogidas = totalPendiente - totalRecogidas
            numPendienteRecogidas = CInt(rs("num"))
        End If

        'DATOS EXTRA-VENTA
        importe = 0
        Dim numExtraVenta As Integer = 0
        Dim totalExtraVenta As Double = 0
        ' Extra-sales are rows of the same recogidas table with type 'E', paired with type 'E'
        ' withdrawals as their refunds, following the same pattern as the collections.
        consulta = "select sum(importe) as importe, count(*) as num from recogidas where num_cierre = " & Me.cierreCaja & " and recogidas.numcierre = " & Me.numCierre & " and recogidas.tipo = 'E'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numExtraVenta = CInt(rs("num"))
            totalExtraVenta = importe
            totalMovimientos += importe
        End If
        Dim numDevExtraVenta As Integer = 0
        Dim totalDevExtraVenta As Double = 0
        consulta = "select sum(importe) as importe, count(*) as num from retiradas where num_cierre = " & Me.cierreCaja & " and retiradas.numcierre = " & Me.numCierre & " and tipo = 'E'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            numDevExtraVenta = CInt(rs("num"))
            totalDevExtraVenta = importe
            totalMovimientos -= importe
        End If
        If numExtraVenta > 0 Or numDevExtraVenta > 0 Then
            salida &= "--- EXTRA-VENTA ---" & vbCrLf
            If numExtraVenta > 0 Then salida = salida & LineaCantidadValor(CStr(numExtraVenta), "", CDbl(FormatNumber(totalExtraVenta, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
            salida &= "--- DEVOLUCIONES EXTRA-VENTA ---" & vbCrLf
            If numDevExtraVenta > 0 Then salida = salida & LineaCantidadValor(CStr(numDevExtraVenta), "", CDbl(FormatNumber(-totalDevExtraVenta, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        End If
        consulta = "select sum(total) as total, count(*) as num from recogidas_pendientes where num_cierre = " & Me.cierreCaja & " and recogidas_pendientes.numcierre = " & Me.numCierre & " and recogidas_pendientes.tipo = 'E'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            Dim totalPendiente As Double = CDbl(IIf(IsDBNull(rs("total")), 0, rs("total")))
            ' Here the total of recogidas_pendientes of type 'E' is reduced by the extra-sales
            ' actually collected, just as the collections pending were above.
            pendienteExtraVenta = totalPendiente - totalExtraVenta
            numPendienteExtraVenta = CInt(rs("num"))
        End If

        'PENDIENTES
        If pendienteAportes > 0 Or pendienteRecogidas > 0 Or pendienteExtraVenta > 0 Then salida &= "--- PENDIENTE ---" & vbCrLf
        If pendienteAportes > 0 Then salida = salida & LineaCantidadValor("Aportes " & numPendienteAportes, "", CDbl(FormatNumber(pendienteAportes, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        If pendienteRecogidas > 0 Then salida = salida & LineaCantidadValor("Recogidas " & numPendienteRecogidas, "", CDbl(FormatNumber(pendienteRecogidas, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        If pendienteExtraVenta > 0 Then salida = salida & LineaCantidadValor("Extra-venta " & numPendienteExtraVenta, "", CDbl(FormatNumber(pendienteExtraVenta, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf

        'COBROS POR FORMA DE PAGO
        consulta = "select D, importe from cobros where num_cierre = " & Me.cierreCaja & " and numcierre = " & Me.numCierre & " order by D"
        rs = bdTemporal.ConsultaBD(consulta)
        While rs.Read
            If formasPago.Keys.Contains(CStr(rs("D"))) = False Then
                formasPago.Add(CStr(rs("D")), CDbl(rs("importe")))
            Else
                formasPago(CStr(rs("D"))) = formasPago(CStr(rs("D"))) + rs("importe")
            End If
        End While
        consulta = "select D, importe from recogidas where num_cierre = " & Me.cierreCaja & " and recogidas.numcierre = " & Me.numCierre & " and tipo = 'R' order by D"
        rs = bdTemporal.ConsultaBD(consulta)
        While rs.Read
            If formasPago.Keys.Contains(CStr(rs("D"))) = False Then
                formasPago.Add(CStr(rs("D")), CDbl(rs("importe")))
            Else
                formasPago(CStr(rs("D"))) = formasPago(CStr(rs("D"))) + rs("importe")
            End If
        End While
        consulta = "select D, importe from recogidas where num_cierre = " & Me.cierreCaja & " and recogidas.numcierre = " & Me.numCierre & " and tipo = 'E' order by D"
        rs = bdTemporal.ConsultaBD(consulta)
        While rs.Read
            If formasPago.Keys.Contains(CStr(rs("D"))) = False Then
                formasPago.Add(CStr(rs("D")), CDbl(rs("importe")))
            Else
                formasPago(CStr(rs("D"))) = formasPago(CStr(rs("D"))) + rs("importe")
            End If
        End While

        'SALDO ANTERIOR
        consulta = "select saldo from saldocaja where fecha = {^" & Format(desde, "yyyy/MM/dd") & "} and numcierre = " & Me.numCierre & " and num_cierre < " & Me.cierreCaja
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            If IsDBNull(rs("saldo")) = False Then saldoAnterior = CDbl(rs("saldo"))
        End If

        'PAGOS
        consulta = "select sum(importe) as pagado from pagos where fecha = {^" & Format(desde, "yyyy/MM/dd") & "} and numcierre = " & Me.numCierre & " "
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            If IsDBNull(rs("pagado")) = False Then pagado = CDbl(rs("pagado"))
        End If

        'RETIRADO
        consulta = "select retirado from cierrecaja where num_cierre = " & Me.cierreCaja
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then retirado = CDbl(IIf(IsDBNull(rs("retirado")), 0, rs("retirado")))

        'FONDO
        Dim fondo As Double = 0
        ' Withdrawals of type 'F' are the fixed float; it is printed at the end when positive but
        ' is not part of the cash total.
        consulta = "select sum(importe) as importe, count(*) as num from retiradas where num_cierre = " & Me.cierreCaja & " and numcierre = " & Me.numCierre & " and tipo = 'F'"
        rs = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then fondo = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))

        'OBSERVACIONES
        Dim observaciones As String = "Observaciones: "
        ' Observation rows are joined in line order without any separator, then wrapped by
        ' FormatearTexto at the end.
        consulta = "select obs from obscierre where num_cierre = " & Me.cierreCaja & " order by linea"
        rs = bdTemporal.ConsultaBD(consulta)
        While rs.Read
            observaciones = observaciones & rs("obs")
        End While

        'EL FINAL
        salida = salida & AlinearDerecha("RESUMEN", columnasTactilCuadre) & vbCrLf
        salida = salida & TextoValorDerecha("Total movimientos", totalMovimientos, columnasTactilCuadre) & vbCrLf
        salida = salida & TextoValorDerecha("Saldo anterior", saldoAnterior, columnasTactilCuadre) & vbCrLf
        salida = salida & TextoValorDerecha("Pagos", pagado, columnasTactilCuadre) & vbCrLf
        salida = salida & TextoValorDerecha("Retirado", retirado, columnasTactilCuadre) & vbCrLf
        Dim separador As String = ""
        For a As Integer = 1 To columnasTactilCuadre
            separador &= "-"
        Next
        salida = salida & separador & vbCrLf
        ' For example, movements of 360 (100 contributed − 20 withdrawn + 300 collected − 50
        ' refunded + 40 extra-sales − 10 refunded), a previous balance of 200, payments of 30 and
        ' 100 withdrawn give 360 + 200 − 30 − 100 = 430 in the till.
        Dim totalCaja As Double = totalMovimientos + saldoAnterior - pagado - retirado
        salida = salida & TextoValorDerecha("Total en caja", totalCaja, columnasTactilCuadre) & vbCrLf
        salida = salida & vbCrLf
        ' One line per payment form key, printed after the total; these amounts are shown for
        ' reference and are not used in totalCaja.
        For Each formaPago As KeyValuePair(Of String, Double) In formasPago
            salida = salida & TextoValorDerecha(formaPago.Key, formaPago.Value, columnasTactilCuadre) & vbCrLf
        Next
        salida = salida & vbCrLf
        salida = salida & TextoValorDerecha("Diferencia cuadre", CDbl(FormatNumber(diferencia, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
        If fondo > 0 Then salida = salida & TextoValorDerecha("Fondo fijo", fondo, columnasTactilCuadre) & vbCrLf
        salida = salida & vbCrLf
        salida = salida & FormatearTexto(columnasTactilCuadre, observaciones) & vbCrLf
        texto = salida
    End Sub

    ''' <summary>
    ''' Método que devuelve un texto centrado con una longitud predefinida por el argumento numCaracteres
    ''' </summary>
    ''' <param name="string_xentrada">Texto de entrada</param>
    ''' <param name="numCaracteres">Longitud del texto de salida</param>
    Private Function CentrarTexto(ByVal string_xentrada As String, ByVal numCaracteres As Integer) As String
        ' When the input is longer than numCaracteres, its end is cut off. The padding count is
        ' half of the remaining room, and the loop below runs numEspacios + 1 times, adding one
        ' space on each side per pass. For example, "ABC" with 10 gives numEspacios 3 and four
        ' spaces on each side.
        Dim texto As String = ""
        Dim longitud As Integer = string_xentrada.Length
        Dim exceso As Integer
        'Se calcula si la cadena de entrada sobrepasa la longitud establecida
        'Y se corta por el final del texto
        If longitud > numCaracteres Then
            exceso = longitud - numCaracteres
            texto = string_xentrada.Remove(numCaracteres, exceso)
        Else 'Caso de que no sobrepase un simpre se iguala a la salida
            texto = string_xentrada
        End If

        Dim numEspacios As Integer = (numCaracteres - texto.Length) \ 2

        'Espacios antes y después del texto
        For a As Integer = 0 To numEspacios
            texto = " " & texto & " "
        Next

        Return texto
    End Function
    ''' <summary>
    ''' Metodo que devuelve el texto de entrada alineado a la derecha con la longitud de salida
    ''' </summary>
    ''' <param name="string_xentrada">Texto de entrada</param>
    ''' <param name="numCaracteres">Longitud de salida</param>
    Private Function AlinearDerecha(ByVal string_xentrada As String, ByVal numCaracteres As Integer) As String
        Dim texto As String = ""
        'Si la cadena de entrada llega o sobrepasa la longitud de salida
        'se corta el exceso por el principio
        If (string_xentrada.Length < numCaracteres) = False Then
            Dim starIndex As Integer = string_xentrada.Length - numCaracteres
            texto = string_xentrada.Substring(starIndex)
        ElseIf string_xentrada.Length < numCaracteres Then
            texto = string_xentrada
            While texto.Length < numCaracteres
                texto = " " & texto
            End While
        End If

        Return texto
    End Function

    Private Function TextoIzquierdaDerechaValor(ByVal parte_izq As String, ByVal parte_derc As String, ByVal valor As Double, ByVal numCaracteres As Integer) As String
        ' The left part is centred in a fixed field of 22 before the right part is appended, and
        ' the result is then cut to numCaracteres.
        Dim texto As String = CentrarTexto(CStr(IIf(parte_izq = " ", " ", parte_izq)), 22)
        texto = texto + parte_derc
        'Si la longitud de la cadena sobrepasa la establecida cortamos por el final
        If texto.Length > numCaracteres Then
            texto = Mid(texto, 1, numCaracteres)
        End If
        ' Zero or negative values print no amount. When the text already fills the width,
        ' longitudValor is 0 and AlinearDerecha returns an empty string.
        If valor > 0 Then
            Dim longitudValor As Integer = numCaracteres - texto.Length
            texto += AlinearDerecha(FormatNumber(valor, decimalesTactilCuadre), longitudValor)
        End If

        Return texto
    End Function
    Private Function LineaCantidadValor(ByVal parte_izq As String, ByVal parte_derc As String, ByVal valor As Double, ByVal numCaracteres As Integer) As String
        ' The value takes a fixed 15-character block: a space plus the amount right-aligned in 14.
        ' At most 10 characters of parte_derc go in front of it.
        Dim texto As String = " " + AlinearDerecha(FormatNumber(valor, decimalesTactilCuadre), 14)

        texto = Mid(parte_derc, 1, 10) + texto

        ' The left text is padded or cut to fill whatever width is left; with 40 columns and an
        ' empty parte_derc, it takes 25 characters and the value block takes 15.
        If (parte_izq.Length > numCaracteres - texto.Length) = False Then
            While parte_izq.Length < numCaracteres - texto.Length
                parte_izq += " "
            End While
        Else
            parte_izq = Mid(parte_izq, 1, numCaracteres - texto.Length)
        End If
        Return parte_izq + texto
    End Function

    'Coloca los caracteres sin especificar a la izda de la cadena de entrada
    Private Function TextoValorIzquierda(ByVal texto As String, ByVal valor As Double, ByVal numCaracteres As Integer) As String
        ' Unlike TextoValorDerecha, the amount here is not padded to a fixed width, only preceded
        ' by one space, so amounts of different lengths end at the right edge but start at
        ' different columns.
        Dim valor_txt As String = FormatNumber(valor, decimalesTactilCuadre)
        valor_txt = " " + valor_txt

        Dim texto_valor As String = " " + texto

        'Si la longitud de la cadena sobrepasa la establecida cortamos por el final
        If (texto_valor.Length > numCaracteres - valor_txt.Length) = False Then
            While texto_valor.Length < numCaracteres - valor_txt.Length
                texto_valor += " "
            End While
        Else
            texto_valor = Mid(texto_valor, 1, numCaracteres - valor_txt.Length)
        End If

        Return texto_valor + valor_txt
    End Function

    'Coloca los caracteres sin especificar a la dcha de la cadena de entrada
    Private Function TextoValorDerecha(ByVal texto As String, ByVal valor As Double, ByVal numCaracteres As Integer) As String
        Dim valor_txt As String = FormatNumber(valor, decimalesTactilCuadre)

        ' Amounts shorter than 14 characters are padded on the left to 14; longer ones are kept
        ' whole, and the label loses the extra room instead.
        While valor_txt.Length < 14
            valor_txt = " " + valor_txt
        End While
        Dim texto_valor As String = " " + texto
        'Si la longitud de la cadena sobrepasa la establecida cortamos por el final
        If (texto_valor.Length > numCaracteres - valor_txt.Length) = False Then
            While texto_valor.Length < numCaracteres - valor_txt.Length
                texto_valor += " "
            End While
        Else
            texto_valor = Mid(texto_valor, 1, numCaracteres - valor_txt.Length)
        End If

        Return texto_valor + valor_txt
    End Function

    Private Function PartirTexto(ByVal numCaracteres As Integer, ByVal texto As String) As String
        Dim nuevaTemp As String = ""
        Dim i As Integer = 1
        If texto.Length > 0 Then
            ' A leading "0" character, code 48, is removed before wrapping; empty input returns an
            ' empty string.
            If Asc(texto(0)) = 48 Then texto = texto.Substring(1) 'Elimina el primer 0
            If texto.Length > numCaracteres Then
                'Obtiene los primeros n caracteres donde n = numCaracteres
                nuevaTemp += Mid(texto, i, numCaracteres - 1) + "-" + vbCrLf
                i = numCaracteres
                While i < texto.Length
                    'Obtiene el resto de cadenas de texto
                    If texto.Substring(i).Length > numCaracteres Then
                        'Obtiene los primeros n caracteres donde n = numCaracteres
                        nuevaTemp += Mid(texto, i, numCaracteres - 1) + "-" + vbCrLf
                        i += numCaracteres - 2
                        'Si queda menos de n caracteres los guarda
                    Else
                        nuevaTemp += texto.Substring(i - 1) & vbCrLf
                        i = texto.Length
                    End If
                End While
            Else
                nuevaTemp += texto & vbCrLf
            End If
        End If
        Return nuevaTemp
    End Function

    'Accede a la función auxiliar que separa el texto y lo formatea dandole n caracteres por renglon
    Private Function FormatearTexto(ByVal numCaracteres As Integer, ByVal texto As String) As String
        Dim TextoIntroducido As String = ""
        ' Text with CR-LF breaks is split and each piece is wrapped on its own; text without
        ' breaks is wrapped as one piece and gets an extra trailing line break.
        If texto.Contains(vbCrLf) = True Then
            'Separa el texto por saltos de linea
            ' The split is on LF only, so every piece except the last keeps its trailing CR, and
            ' that CR counts toward the line length.
            Dim chars As Char() = {ChrW(10)}
            Dim words As String() = texto.Split(chars)
            For Each word As String In words
                TextoIntroducido += PartirTexto(numCaracteres, word)
            Next
        Else 'Lo envía al método anterior
            TextoIntroducido += PartirTexto(numCaracteres, texto) & vbCrLf
        End If
        Return TextoIntroducido
    End Function

    ''' <summary>
    ''' Returns True for any arguments; none of its parameters are read.
    ''' </summary>
    Private Overloads Function UltComprobarPagoDevolucion(ByVal bd As ConexionBD.ConexionBD, ByVal key As Object, ByVal devolucion As Double) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returns an empty string for any arguments, without using the connection or the key.
    ''' </summary>
    Private Overloads Function ultComprobarObsPedidos(ByVal bd As ConexionBD.ConexionBD, ByVal key As Object) As String
        Return ""
    End Function

    ''' <summary>
    ''' Obtiene el texto de los aportes del cierre y suma su importe al total
    ''' </summary>
    ''' <param name="total">Total al que se suma el importe de los aportes</param>
    Private Function ObtenerAportesTexto(ByRef total As Double) As String
        Dim txt As String = ""
        Dim importe As Double = 0
        ' Same query and output format as the contributions section of the ticket, but as a
        ' separate piece that returns its text and adds to a caller's running total.
        Dim consulta As String = "select sum(importe) as importe, count(*) as num from aportes where num_cierre = " & Me.cierreCaja & " and numcierre = " & Me.numCierre & " and anulado = .F."
        Dim rs As OleDbDataReader = bdTemporal.ConsultaBD(consulta)
        If rs.Read Then
            importe = CDbl(IIf(IsDBNull(rs("importe")), 0, rs("importe")))
            If rs("num") > 0 Then
                txt &= "--- APORTES ---" & vbCrLf
                txt = txt & LineaCantidadValor(CStr(rs("num")), "", CDbl(FormatNumber(importe, decimalesTactilCuadre)), columnasTactilCuadre) & vbCrLf
            End If
            ' The amount is added even when the count is zero; in that case a null sum has already
            ' become 0, so the total does not change.
            total = total + importe
        End If
        Return txt
    End Function

End Class
