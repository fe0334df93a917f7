' Builds a listing of tickets dated between desde and hasta and stores it in the listing table
' named by sNombreTablaListados. Four passes each read grouped ticket headers and run one detail
' query per header. Every detail record becomes a row in an in-memory table, and some become "A
' Cuenta" rows as well. Saldo values feed three running totals chosen by a detail field. After the
' four passes the rows are written in one Update. A summary record holding the header fields, the
' dates, the totals and a record count is then inserted on the same connection, which the Finally
' block closes.
Imports ConexionBD.ListadoConexion
Imports Utilidades.FuncionesUtilidades
Imports Redimensionar.RedimensionarImagenes
Imports System.Drawing.Printing
Imports Comprobaciones.Comprobaciones
Imports PanelTactil.PanelTactil
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports PermisosEmpleado.Permisos
Imports Avisos.Avisos
Imports FacturacionElectronicaPV.ModuloFacturacionElectronica
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Font

Partial Public Class GenerarListado


    ''' <summary>
    ''' The rows end up in the listing table in the order of the four passes, and within each pass
    ''' in header order. Each header's extra rows sit right after its detail rows. The three totals
    ''' and the record count go only into the summary insert at the end, not into the detail rows.
    ''' </summary>
    Public Sub CrearListadoVentasXEmpleado()
        ' These totals run across all four passes. Each one sums the saldo of the rows that the
        ' Select Case routes to it. The "A Cuenta" rows never change them.
        Dim total_efectivo As Double = 0
        Dim total_tarjeta As Double = 0
        Dim total_vales As Double = 0
        Dim total_registros As Long = 0
        Dim sSql As String
        Dim cmd_ins As OleDbCommand
        ' The connection is opened before the Try, so a failure to open leaves nothing to close.
        ' The table check, the adapter's Fill and Update, and the final summary insert all use
        ' this connection.
        Dim comercio_conectado As OleDbConnection = AbrirConexion()
        Try
        ' The table check runs before the adapter is built, because the adapter's select below
        ' reads from the listing table.
        Comprobar_Crear_Tabla(comercio_conectado)
        Dim dt As New DataTable
        ' dt takes its columns from this select. Every column name written into dr, dr_entrega and
        ' dr_efectivo_cta must therefore exist in the listing table, or the assignment throws.
        Dim da As New System.Data.OleDb.OleDbDataAdapter("select * from [" & sNombreTablaListados & "] where id = ''", comercio_conectado)
        Dim com_codes As New System.Data.OleDb.OleDbCommandBuilder(da)
        ' With True, the generated INSERT names its parameters after the listing table's columns.
        ' Update at the end relies on this command, so it has to exist before rows are added.
        da.InsertCommand = com_codes.GetInsertCommand(True)
        da.Fill(dt)

        ' The first header query joins ticket headers to their items and to clients, and sums the
        ' item amounts per ticket. The left join on series keeps tickets whose series code has no
        ' match, with NOM_SERIE left null. The date bounds are inclusive and wrapped in # as date
        ' literals.
        sSql = "select CL.CODIGO as codigo_cliente,TK.FECHA as fecha_cargo,TK.NUMERO_SERIE as serie,TK.NUMERO_TIQUET," &
            "CL.IDENTIFICACION as nif_cliente,CL.NOMBRE_FISCAL as nombre_cliente,TK.COMERCIO,CL.CP as cod_postal_cliente, " &
            "CL.PROVINCIA as provincia_cliente,CL.POBLACION as pobla_cliente,TK.CONTABILIZADO," &
            "sum(ITK.IMPORTE) as tot_fact_tiquet,TK.FACTURADO,TK.ALMACEN,TK.CAJA,TK.ES_ABONO,SC.NOMBRE AS NOM_SERIE " &
            "from ((([" & sNombreTablaBaseDatos & "TIQUETS_CAB] as TK inner join [" & sNombreTablaBaseDatos & "TIQUETS_ITEM] as ITK on " &
            "TK.NUMERO_SERIE = ITK.NUMERO_SERIE and TK.NUMERO_TIQUET = ITK.NUMERO_TIQUET and TK.COMERCIO = ITK.COMERCIO and " &
            "TK.EJERCICIO = ITK.EJERCICIO and TK.CAJA = ITK.CAJA) " &
            "inner join [CLIENTES] as CL on TK.COMERCIO = CL.COMERCIO and TK.COD_CLIENTE = CL.CODIGO) " &
            "left join [" & sNombreTablaBaseDatos & "SERIES_CAJA] as SC on TK.SERIE_CAJA = SC.CODIGO) " &
            "WHERE TK.FECHA >=#" & Format(desde, FormatFecha) & "# AND TK.FECHA <=#" & Format(hasta, FormatFecha) & "# "
        ' A serie_defecto of -1 or lower means no series filter. For example, serie_defecto = 3
        ' appends the condition TK.NUMERO_SERIE =3 after SQLAnd.
        If serie_defecto > -1 Then
            sSql = sSql & SQLAnd & "TK.NUMERO_SERIE =" & serie_defecto
        End If
        ' Every column in the select list that is not summed must appear in this GROUP BY.
        ' TK.EJERCICIO is grouped even though it is not selected, so tickets with the same number
        ' in different years stay as separate header rows.
        sSql = sSql & " GROUP BY CL.CODIGO,TK.FECHA,TK.NUMERO_SERIE,TK.NUMERO_TIQUET,CL.IDENTIFICACION,CL.NOMBRE_FISCAL,TK.COMERCIO,CL.CP," &
            "CL.PROVINCIA,CL.POBLACION,TK.CONTABILIZADO,TK.FACTURADO,TK.ALMACEN,TK.CAJA,TK.ES_ABONO,SC.NOMBRE,TK.EJERCICIO"
        Dim rs_cta As DataTableReader = ConsultaBD_DataTableReader(sSql)

        ' Each header row drives its own detail query. The number of database round trips
        ' therefore grows with the number of headers in the range.
        Do While rs_cta.Read
            ' The detail query text is built from the current header row, so each header gets its
            ' own detail reader.
            sSql = "" & rs_cta("")
            Dim rs As DataTableReader = ConsultaBD_DataTableReader(sSql)

            Do While rs.Read
                Dim dr As DataRow = dt.NewRow
                dr("grupo") = "A Cuenta"
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                ' Mid keeps at most the first 120 characters. A shorter description is copied
                ' whole.
                dr("descr_tiquet") = Mid(rs(""), 1, 120)
                ' Cargo is the difference of two detail fields. Abono and saldo are copied
                ' straight from the detail record.
                dr("cargo") = rs("") - rs("")
                dr("abono") = rs("")
                dr("") = rs("")
                dr("saldo") = rs("")
                ' When inicio is False, cargo and saldo are replaced. Saldo then becomes the sum
                ' of two detail fields instead of a single value, and the totals below see this
                ' replaced saldo.
                If Not inicio Then
                    dr("cargo") = rs("")
                    dr("saldo") = rs("") + rs("")
                End If
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                ' The row is added before the totals are updated, because the totals read
                ' dr("saldo") back from the row. The amount added is the value as the column
                ' stored it.
                dt.Rows.Add(dr)
                ' The first matching Case adds this row's saldo to one of the three totals. A
                ' value that matches no Case adds to none of them.
                Select Case rs("")
                    Case ""
                        total_tarjeta = total_tarjeta + dr("saldo")
                    Case ""
                        total_efectivo = total_efectivo + dr("saldo")
                    Case ""
                        total_vales = total_vales + dr("saldo")
                End Select
                ' The IsDBNull test comes first so that the numeric comparison never receives
                ' DBNull. The extra "A Cuenta" row appears only when the header field holds a
                ' non-zero value.
                If Not IsDBNull(rs_cta("")) Then
                    If rs_cta("") <> 0 Then
                        Dim dr_efectivo_cta As DataRow = dt.NewRow
                        dr_efectivo_cta("grupo") = "A Cuenta"
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("descr_tiquet") = "" & ConvertirValor(rs("")) & ""
                        dr_efectivo_cta("cargo") = 0
                        ' importe starts from one detail field. When the header flag is True, a
                        ' second detail field is subtracted. For example, 50 and 20 give 30.
                        Dim importe As Double = rs("")
                        If rs_cta("") = True Then importe = importe - rs("")
                        ' A null detail value is passed to CalcularImporte as 0. Abono and saldo
                        ' both receive the same CalcularImporte result, while cargo stays 0.
                        dr_efectivo_cta("abono") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("saldo") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dt.Rows.Add(dr_efectivo_cta)
                    End If
                End If
            Loop
            ' The detail reader is closed before the outer loop moves on and opens the next one.
            rs.Close()

            ' This per-header row is added after all of the header's detail rows, so it follows
            ' them in dt. It is gated by its own null and zero test, independent of the test
            ' inside the detail loop.
            If Not IsDBNull(rs_cta("")) Then
                If rs_cta("") <> 0 Then
                    Dim dr_entrega As DataRow = dt.NewRow
                    dr_entrega("grupo") = "A Cuenta"
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("descr_tiquet") = "" & rs_cta("") & ""
                    dr_entrega("cargo") = 0
                    dr_entrega("abono") = rs_cta("")
                    dr_entrega("saldo") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dt.Rows.Add(dr_entrega)
                End If
            End If
        Loop


        ' The second header query adds more sums per ticket. TOT_IMPORTE_NETO_TIQUET flips the
        ' sign of credit tickets: for a ticket with ES_ABONO True and items of 10 and 5, it gives
        ' -15. These table names carry no sNombreTablaBaseDatos prefix.
        sSql = "SELECT TK.NUMERO_SERIE,TK.EMPLEADO,TK.EJERCICIO,TK.CAJA,TK.NUMERO_TIQUET,TK.COMERCIO," &
            " SC.NOMBRE AS NOM_SERIE,TK.ENTREGADO_EFECTIVO_CLI," &
            "TK.FECHA,TK.COD_CLIENTE,SUM(ITK.IMPORTE) AS TOT_FACT_TIQUET," &
            "SUM(ITK.IMPORTE_ENTREGADO_CLIENTE) AS TOT_ENTREGADO_CLIENTE," &
            "SUM(ITK.IMPORTE_CAMBIO_CLIENTE) AS TOT_CAMBIO_CLIENTE,TK.CONTABILIZADO," &
            "SUM(ITK.IMPORTE_ENTREGADO_CTA_CLIENTE) AS TOT_A_CTA_CLIENTE,TK.FACTURADO," &
            "SUM(ITK.IMPORTE * IIf(TK.ES_ABONO=True,-1,1)) AS TOT_IMPORTE_NETO_TIQUET, " &
            "TK.ES_ABONO,TK.ALMACEN,TK.EMPLEADO,TK.TOTAL_AJUSTE,TK.PAGADO_VALE,TK.PAGADO_HABITO,TK.TOTAL_AJUSTE_FORMA_PAGO, " &
            "TK.PAGADO_TARJETA, TK.ENTREGADO_EFECTIVO_CLI as TOT_ENTREGA_CLI_EFECTIVO, SUM(TK.ENTREGADO_EFECTIVO) AS ENTREGADO_EFECTIVO, TK.ABONO_CUENTA as ABONO_CUENTA," &
            "TK.EMP_COM_ORIGEN, TK.EJE_COM_ORIGEN, TK.SER_COM_ORIGEN, TK.TIQ_COM_ORIGEN " &
            "FROM (([TIQUETS_CAB] as TK inner join [TIQUETS_ITEM] as ITK on " &
            "TK.NUMERO_SERIE = ITK.NUMERO_SERIE and TK.NUMERO_TIQUET = ITK.NUMERO_TIQUET and TK.COMERCIO = ITK.COMERCIO and TK.CAJA = ITK.CAJA and " &
            "TK.EJERCICIO = ITK.EJERCICIO) " &
            "inner join [CLIENTES] as CL on TK.COMERCIO = CL.COMERCIO and TK.COD_CLIENTE = CL.CODIGO) " &
            "left join [SERIES_CAJA] as SC on TK.SERIE_CAJA = SC.CODIGO " &
            "WHERE TK.FECHA>=#" & Format(desde, FormatFecha) & "# AND TK.FECHA <=#" & Format(hasta, FormatFecha) & "# "
        If serie_defecto > -1 Then
            sSql = sSql & SQLAnd & "TK.NUMERO_SERIE =" & serie_defecto
        End If
        sSql = sSql & " GROUP BY TK.NUMERO_SERIE,TK.EMPLEADO,TK.EJERCICIO,TK.CAJA,TK.NUMERO_TIQUET,TK.COMERCIO,SC.NOMBRE,TK.ENTREGADO_EFECTIVO_CLI," &
            "TK.FECHA,TK.COD_CLIENTE,TK.CONTABILIZADO,TK.FACTURADO,TK.ES_ABONO,TK.ALMACEN,TK.TOTAL_AJUSTE,TK.PAGADO_VALE,TK.PAGADO_HABITO," &
            "TK.TOTAL_AJUSTE_FORMA_PAGO,TK.PAGADO_TARJETA,TK.ABONO_CUENTA,TK.EMP_COM_ORIGEN,TK.EJE_COM_ORIGEN,TK.SER_COM_ORIGEN,TK.TIQ_COM_ORIGEN"
        ' rs_cta is reused for the new header reader once the previous loop has read to the end.
        rs_cta = ConsultaBD_DataTableReader(sSql)

        Do While rs_cta.Read
            sSql = "" & rs_cta("")
            Dim rs As DataTableReader = ConsultaBD_DataTableReader(sSql)

            Do While rs.Read
                Dim dr As DataRow = dt.NewRow
                ' Detail rows in this pass get a different grupo label from the first pass. The
                ' extra rows at the nested test are still labelled "A Cuenta".
                dr("grupo") = ""
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("descr_tiquet") = Mid(rs(""), 1, 120)
                dr("cargo") = rs("") - rs("")
                dr("abono") = rs("")
                dr("") = rs("")
                dr("saldo") = rs("")
                If Not inicio Then
                    dr("cargo") = rs("")
                    dr("saldo") = rs("") + rs("")
                End If
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dt.Rows.Add(dr)
                Select Case rs("")
                    Case ""
                        total_tarjeta = total_tarjeta + dr("saldo")
                    Case ""
                        total_efectivo = total_efectivo + dr("saldo")
                    Case ""
                        total_vales = total_vales + dr("saldo")
                End Select
                If Not IsDBNull(rs_cta("")) Then
                    If rs_cta("") <> 0 Then
                        Dim dr_efectivo_cta As DataRow = dt.NewRow
                        dr_efectivo_cta("grupo") = "A Cuenta"
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("descr_tiquet") = "" & ConvertirValor(rs("")) & ""
                        dr_efectivo_cta("cargo") = 0
                        Dim importe As Double = rs("")
                        If rs_cta("") = True Then importe = importe - rs("")
                        dr_efectivo_cta("abono") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("saldo") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dt.Rows.Add(dr_efectivo_cta)
                    End If
                End If
            Loop
            rs.Close()

            If Not IsDBNull(rs_cta("")) Then
                If rs_cta("") <> 0 Then
                    Dim dr_entrega As DataRow = dt.NewRow
                    dr_entrega("grupo") = ""
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("descr_tiquet") = "" & rs_cta("") & ""
                    dr_entrega("cargo") = 0
                    dr_entrega("abono") = rs_cta("")
                    dr_entrega("saldo") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dt.Rows.Add(dr_entrega)
                End If
            End If
        Loop


        ' This header query has the same text as the second pass apart from spacing, so it returns
        ' the same headers. The passes differ in the detail query built from each header and in
        ' the grupo label chosen from sTipoListado.
        sSql = "SELECT TK.NUMERO_SERIE,TK.EMPLEADO,TK.EJERCICIO,TK.CAJA,TK.NUMERO_TIQUET,TK.COMERCIO," &
            " SC.NOMBRE AS NOM_SERIE,TK.ENTREGADO_EFECTIVO_CLI," &
            "TK.FECHA,TK.COD_CLIENTE,SUM(ITK.IMPORTE) AS TOT_FACT_TIQUET," &
            "SUM(ITK.IMPORTE_ENTREGADO_CLIENTE) AS TOT_ENTREGADO_CLIENTE," &
            "SUM(ITK.IMPORTE_CAMBIO_CLIENTE) AS TOT_CAMBIO_CLIENTE,TK.CONTABILIZADO," &
            "SUM(ITK.IMPORTE_ENTREGADO_CTA_CLIENTE) AS TOT_A_CTA_CLIENTE,TK.FACTURADO," &
            "SUM(ITK.IMPORTE * IIf(TK.ES_ABONO=True,-1,1)) AS TOT_IMPORTE_NETO_TIQUET, " &
            "TK.ES_ABONO,TK.ALMACEN,TK.EMPLEADO,TK.TOTAL_AJUSTE,TK.PAGADO_VALE,TK.PAGADO_HABITO,TK.TOTAL_AJUSTE_FORMA_PAGO, " &
            "TK.PAGADO_TARJETA, TK.ENTREGADO_EFECTIVO_CLI as TOT_ENTREGA_CLI_EFECTIVO, SUM(TK.ENTREGADO_EFECTIVO) AS ENTREGADO_EFECTIVO, TK.ABONO_CUENTA as ABONO_CUENTA," &
            "TK.EMP_COM_ORIGEN, TK.EJE_COM_ORIGEN, TK.SER_COM_ORIGEN, TK.TIQ_COM_ORIGEN " &
            "FROM (([TIQUETS_CAB] as TK inner join [TIQUETS_ITEM] as ITK on " &
            "TK.NUMERO_SERIE = ITK.NUMERO_SERIE and TK.NUMERO_TIQUET = ITK.NUMERO_TIQUET and TK.COMERCIO = ITK.COMERCIO and TK.CAJA = ITK.CAJA and " &
            "TK.EJERCICIO = ITK.EJERCICIO) " &
            "inner join [CLIENTES] as CL on TK.COMERCIO = CL.COMERCIO and TK.COD_CLIENTE = CL.CODIGO) " &
            "left join [SERIES_CAJA] as SC on TK.SERIE_CAJA = SC.CODIGO " &
            "WHERE TK.FECHA >=#" & Format(desde, FormatFecha) & "# AND TK.FECHA <=#" & Format(hasta, FormatFecha) & "# "
        If serie_defecto > -1 Then
            sSql = sSql & SQLAnd & "TK.NUMERO_SERIE = " & serie_defecto
        End If
        sSql = sSql & " GROUP BY TK.NUMERO_SERIE,TK.EMPLEADO,TK.EJERCICIO,TK.CAJA,TK.NUMERO_TIQUET,TK.COMERCIO,SC.NOMBRE,TK.ENTREGADO_EFECTIVO_CLI," &
            "TK.FECHA,TK.COD_CLIENTE,TK.CONTABILIZADO,TK.FACTURADO,TK.ES_ABONO,TK.ALMACEN,TK.TOTAL_AJUSTE,TK.PAGADO_VALE,TK.PAGADO_HABITO," &
            "TK.TOTAL_AJUSTE_FORMA_PAGO,TK.PAGADO_TARJETA,TK.ABONO_CUENTA,TK.EMP_COM_ORIGEN,TK.EJE_COM_ORIGEN,TK.SER_COM_ORIGEN,TK.TIQ_COM_ORIGEN"
        rs_cta = ConsultaBD_DataTableReader(sSql)

        Do While rs_cta.Read
            sSql = "" & rs_cta("")
            Dim rs As DataTableReader = ConsultaBD_DataTableReader(sSql)

            Do While rs.Read
                Dim dr As DataRow = dt.NewRow
                ' LCase makes the check on sTipoListado case-insensitive. Either of the two values
                ' selects the first label, and anything else selects the second.
                If LCase(sTipoListado) = "" Or LCase(sTipoListado) = "" Then
                    dr("grupo") = ""
                Else
                    dr("grupo") = ""
                End If
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("descr_tiquet") = Mid(rs(""), 1, 120)
                dr("cargo") = rs("") - rs("")
                dr("abono") = rs("")
                dr("") = rs("")
                dr("saldo") = rs("")
                If Not inicio Then
                    dr("cargo") = rs("")
                    dr("saldo") = rs("") + rs("")
                End If
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dt.Rows.Add(dr)
                Select Case rs("")
                    Case ""
                        total_tarjeta = total_tarjeta + dr("saldo")
                    Case ""
                        total_efectivo = total_efectivo + dr("saldo")
                    Case ""
                        total_vales = total_vales + dr("saldo")
                End Select
                If Not IsDBNull(rs_cta("")) Then
                    If rs_cta("") <> 0 Then
                        Dim dr_efectivo_cta As DataRow = dt.NewRow
                        dr_efectivo_cta("grupo") = "A Cuenta"
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("descr_tiquet") = "" & ConvertirValor(rs("")) & ""
                        dr_efectivo_cta("cargo") = 0
                        Dim importe As Double = rs("")
                        If rs_cta("") = True Then importe = importe - rs("")
                        dr_efectivo_cta("abono") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("saldo") = CalcularImporte(IIf(IsDBNull(rs("")), 0, rs("")), importe)
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dr_efectivo_cta("") = rs_cta("")
                        dt.Rows.Add(dr_efectivo_cta)
                    End If
                End If
            Loop
            rs.Close()

            If Not IsDBNull(rs_cta("")) Then
                If rs_cta("") <> 0 Then
                    Dim dr_entrega As DataRow = dt.NewRow
                    ' The per-header row uses the same sTipoListado rule as the detail rows, so
                    ' both kinds of row from one header share a grupo.
                    If LCase(sTipoListado) = "" Or LCase(sTipoListado) = "" Then
                        dr_entrega("grupo") = ""
                    Else
                        dr_entrega("grupo") = ""
                    End If
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("descr_tiquet") = "" & rs_cta("") & ""
                    dr_entrega("cargo") = 0
                    dr_entrega("abono") = rs_cta("")
                    dr_entrega("saldo") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dt.Rows.Add(dr_entrega)
                End If
            End If
        Loop


        ' The fourth header query is built from the date range alone. The series condition here is
        ' appended with its own leading text rather than with SQLAnd.
        sSql = "" & Format(desde, FormatFecha) & "# AND TK.FECHA <=#" & Format(hasta, FormatFecha) & "# "
        If serie_defecto > -1 Then
            sSql = sSql & "" & serie_defecto
        End If
        rs_cta = ConsultaBD_DataTableReader(sSql)

        Do While rs_cta.Read
            sSql = "" & rs_cta("")
            Dim rs As DataTableReader = ConsultaBD_DataTableReader(sSql)

            Do While rs.Read
                Dim dr As DataRow = dt.NewRow
                ' emple is empty when the header field is null or blank. That empty case keeps
                ' amounts positive in the branch below.
                Dim emple As String = IIf(IsDBNull(rs_cta("")), "", rs_cta(""))
                dr("grupo") = ""
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("descr_tiquet") = Mid(rs(""), 1, 120)
                ' With no value in emple, the amounts match the other passes. With a value, every
                ' amount is negated. For example, detail fields of 100 and 30 give a cargo of 70
                ' in the first case and -70 in the second.
                If emple = "" Then
                    dr("cargo") = rs("") - rs("")
                    dr("abono") = rs("")
                    dr("saldo") = rs("")
                    ' In this pass a header flag chooses the alternative cargo and saldo, taking
                    ' the place of the inicio test used in the earlier passes.
                    If rs_cta("") = False Then
                        dr("cargo") = rs("")
                        dr("saldo") = rs("") + rs("")
                    End If
                Else
                    dr("cargo") = -(rs("") - rs(""))
                    dr("abono") = -rs("")
                    dr("saldo") = -rs("")
                    If rs_cta("") = False Then
                        dr("cargo") = -rs("")
                        dr("saldo") = -(rs("") + rs(""))
                    End If
                End If
                ' This column takes a detail value, while the four columns after it take header
                ' values.
                dr("") = rs("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dr("") = rs_cta("")
                dt.Rows.Add(dr)
                ' The totals read the saldo after any negation. A row with saldo -70 routed to
                ' efectivo therefore lowers total_efectivo by 70.
                Select Case rs("")
                    Case ""
                        total_tarjeta = total_tarjeta + dr("saldo")
                    Case ""
                        total_efectivo = total_efectivo + dr("saldo")
                    Case ""
                        total_vales = total_vales + dr("saldo")
                End Select
            Loop
            rs.Close()

            ' This pass can add two per-header rows after the detail rows: first the entrega row,
            ' then the efectivo row. Each is gated by its own null and non-zero test.
            If Not IsDBNull(rs_cta("")) Then
                If rs_cta("") <> 0 Then
                    Dim dr_entrega As DataRow = dt.NewRow
                    dr_entrega("grupo") = "A Cuenta"
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("descr_tiquet") = "" & rs_cta("") & ""
                    dr_entrega("cargo") = 0
                    dr_entrega("abono") = rs_cta("")
                    dr_entrega("saldo") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dr_entrega("") = rs_cta("")
                    dt.Rows.Add(dr_entrega)
                End If
            End If

            ' Unlike the earlier passes, this "A Cuenta" row takes its description and amounts
            ' from the header row, not from a detail record. It is added once per header rather
            ' than once per detail record.
            If Not IsDBNull(rs_cta("")) Then
                If rs_cta("") <> 0 Then
                    Dim dr_efectivo_cta As DataRow = dt.NewRow
                    dr_efectivo_cta("grupo") = "A Cuenta"
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("descr_tiquet") = "" & rs_cta("") & ""
                    dr_efectivo_cta("cargo") = 0
                    dr_efectivo_cta("abono") = rs_cta("")
                    dr_efectivo_cta("saldo") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dr_efectivo_cta("") = rs_cta("")
                    dt.Rows.Add(dr_efectivo_cta)
                End If
            End If
        Loop


        ' Only the last header reader is closed here. Each detail reader was closed inside its
        ' loop.
        rs_cta.Close()

        With da
            ' Update sends every row added to dt through the generated INSERT, one statement per
            ' row. This has to happen before dt and the adapter are disposed below.
            .Update(dt)
        End With
        ' From here on, dt, the command builder and the adapter are no longer used. Only the
        ' connection stays open, for the count query and the summary insert.
        dt.Dispose()
        com_codes.Dispose()
        da.Dispose()

        ' The count query applies the same date range and the same optional series filter as the
        ' passes above.
        sSql = "" & Format(desde, FormatFecha) & "# AND TK.FECHA <=#" & Format(hasta, FormatFecha) & "# "
        If serie_defecto > -1 Then
            sSql = sSql & SQLAnd & "TK.NUMERO_SERIE =" & serie_defecto
        End If
        rs_cta = ConsultaBD_DataTableReader(sSql)
        ' total_registros stays 0 if the query returns no row or a null value. Otherwise it takes
        ' the first row's value.
        If rs_cta.Read Then total_registros = IIf(IsDBNull(rs_cta("")), 0, rs_cta(""))

        ' The summary text joins the three header fields, both dates, the three totals, the title
        ' and the record count. The dates and Doubles are turned into text with the current
        ' culture's formatting as they are concatenated.
        sSql = "" & sCampoCabecera1 & "" & sCampoCabecera2 & "" & sCampoCabecera3 & "" & desde.ToShortDateString & "" & hasta.ToShortDateString & "" & total_efectivo & "" & total_tarjeta & "" & total_vales & "" & TituloListado & "" & total_registros & ""
        cmd_ins = New OleDbCommand(sSql, comercio_conectado)
        ' The summary insert runs on the connection opened at the start. It must come before the
        ' Finally block closes that connection.
        cmd_ins.ExecuteNonQuery()
        Finally
        ' Closing in Finally releases the connection whether the method completes or throws
        ' partway. Rows already sent by Update stay in the listing table when a later step fails.
        comercio_conectado.Close()
        End Try
    End Sub


End Class
