Imports System.Data.SqlClient

Partial Public Class frmHistorico
    Inherits Form

    'Conexión a la base de datos
    Dim cnn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Insert_Venta_Y_Movimientos_Copia has a parameter with this same name, which hides this field
    ''' inside that method.
    ''' </summary>
    Dim TipoVentana As String

    'Insertar en las tablas
    Private Function Insert_Venta_Y_Movimientos_Copia(ByVal TipoVentana As String, ByVal idMovimiento As Long, ByRef NVenta As Long) As Boolean
        'TipoVentana-> Albaranes, Facturas o Tickets
        Dim FormBD As String = DevuelveFormatoCadena(IdiomaBD.Fecha_FormatoBD)
        ' Both settings are read as integers, and any non-zero value counts as on.
        ' FacturasConFechaHora decides whether a copy is written at all, and it also becomes the
        ' return value.
        Dim FacturasConFechaHora As Boolean = CInt(DevuelveDatoConfiguracion(ConstantesBD.AsociarFacturasConFechaHora)) <> 0
        Dim ActualizarFechaVentaCopia As Boolean = CInt(DevuelveDatoConfiguracion(ConstantesBD.ActualizarFechaVentaCopia)) <> 0
        ' The albaranes table is the default. Facturas select their own table, tickets get an
        ' empty table name, and any other TipoVentana keeps the default.
        Dim TablaVentas As String = NOMBRE_TABLA_MOVIMIENTOS & "V"
        If TipoVentana = NOMBRE_ALBARANES Then
            TablaVentas = NOMBRE_TABLA_MOVIMIENTOS & "V"
        ElseIf TipoVentana = NOMBRE_FACTURAS Then
            TablaVentas = NOMBRE_TABLA_MOVIMIENTOS & NOMBRE_FACTURAS
        ElseIf TipoVentana = NOMBRE_TICKETS Then
            TablaVentas = ""
        End If
        Dim sql As String = ""
        Dim CodigoVenta As Long = 0
        Dim TotalVenta As Double = TotalFactura(CodigoVenta, TablaVentas)

        'NVenta es el código que se ha generado para la venta
        If CodigoVenta = 0 Then
            ' When CodigoVenta is still 0 after TotalFactura, a new number is drawn for
            ' TipoVentana and handed back through NVenta. Otherwise NVenta is left as the caller
            ' passed it.
            CodigoVenta = ObtenerNumVenta(cnn, TipoVentana)
            NVenta = CodigoVenta
        End If

        If FacturasConFechaHora Then
            'Añadimos la fecha y hora actual
            Dim FechaCopia As String
            ' The copy date uses the database format. For client 1 with PersonalizarFechaTicket
            ' set, the 24-hour pattern replaces it.
            FechaCopia = Date.Now.ToString(FormBD)
            If Principal.PersonalizarFechaTicket = True AndAlso cnn.idCliente = 1 Then
                FechaCopia = Date.Now.ToString(ConstantesBD.Fecha_FormatoHora24Horas)
            End If
            Dim strInsertMovimientos As String = ""
            Dim strFormaPago As String = frmFormaPago.FormaPago
            'Consultamos el movimiento original
            sql = ConstantesBD.ConsultarMovimientosAnteriores & TablaVentas & "" & CStr(idMovimiento)

            ' Only the first row of the original movement is copied. If the query returns none,
            ' nothing is inserted and the function still returns True.
            Dim readTabla As DataTableReader = cnn.ConsultaBD_DataTableReader(sql)
            If readTabla.Read Then
                ' A null client becomes client 1, and that id is also used for the due-date lookup
                ' below.
                Dim idCliente As Long = IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoCliente)), 1, readTabla.Item(ConstantesBD.CampoCliente))
                strInsertMovimientos = strInsertMovimientos & ConstantesBD.InsertVentas & CStr(CodigoVenta) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & FechaCopia & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & CStr(idCliente) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(strFormaPago) & ConstantesBD.ComillaComaComilla
                'Concatenamos el resto de los campos del movimiento original
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoDNI)), 0, readTabla.Item(ConstantesBD.CampoDNI))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoNombre)), 0, readTabla.Item(ConstantesBD.CampoNombre))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoDireccion)), 0, readTabla.Item(ConstantesBD.CampoDireccion))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoLocalidad)), 0, readTabla.Item(ConstantesBD.CampoLocalidad))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoProvincia)), 0, readTabla.Item(ConstantesBD.CampoProvincia))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoTelefono1)), 0, readTabla.Item(ConstantesBD.CampoTelefono1))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoObservaciones)), 0, readTabla.Item(ConstantesBD.CampoObservaciones))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & TextoSQL(IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoMatricula)), 0, readTabla.Item(ConstantesBD.CampoMatricula))) & ConstantesBD.ComillaComaComilla
                strInsertMovimientos = strInsertMovimientos & "" & IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoAcceso)), ConstantesBD.CadenaVacia, readTabla.Item(ConstantesBD.CampoAcceso)) & ConstantesBD.ComillaComaComilla

                ' The worker code is appended only when a worker is set. The warranty and due-date
                ' values below are also conditional, so the number of values in the insert depends
                ' on these cases.
                If Principal.Trabajador Is Nothing Then
                    strInsertMovimientos &= ""
                Else
                    strInsertMovimientos = strInsertMovimientos & "" & Principal.Trabajador.codigo & ConstantesBD.ComillaComaComilla
                End If

                If TipoVentana = NOMBRE_ALBARANES Then
                    ' Albaranes get a warranty date only when the configured months are positive.
                    ' For example, 12 gives today plus 12 months in FormBD.
                    Dim MesesGarantia As Integer = ObtenerMesesGarantia()
                    If MesesGarantia > 0 Then
                        strInsertMovimientos = strInsertMovimientos & "" & Date.Now.AddMonths(MesesGarantia).ToString(FormBD) & ConstantesBD.ComillaComaComilla
                    End If
                End If

                If TipoVentana = NOMBRE_FACTURAS Or TipoVentana = NOMBRE_TICKETS Then
                    ' Facturas and tickets get the client's due date from ObtenerFechaVencimiento,
                    ' formatted with FormBD.
                    strInsertMovimientos = strInsertMovimientos & "" & ObtenerFechaVencimiento(cnn, idCliente).ToString(FormBD) & ConstantesBD.ComillaComaComilla
                End If

                ' If the insert reports fewer than 1 row, the function returns False and no totals
                ' are saved.
                If cnn.Insert_BD_Local(TablaVentas, strInsertMovimientos, "") < 1 Then
                    FacturasConFechaHora = False
                Else
                    If TipoVentana = NOMBRE_FACTURAS Or TipoVentana = NOMBRE_TICKETS Then
                        Dim Total_Fecha_Insertar As String = ConstantesBD.InsertTotalesFecha
                        If TipoVentana = NOMBRE_TICKETS Then Total_Fecha_Insertar = ConstantesBD.InsertTotalesFechaTicketV

                        ' Descuento is fixed at 0, so after a successful insert
                        ' GuardarMovimientoVentaCopia always runs for facturas and tickets.
                        ' Tickets use the InsertTotalesFechaTicketV statement.
                        Dim Descuento As Double = 0
                        'Insertamos en la tabla
                        If Descuento = 0 Then GuardarMovimientoVentaCopia(cnn, TipoVentana, CodigoVenta, FechaCopia, 0,
                                                    Total_Fecha_Insertar, If(Principal.Trabajador Is Nothing, 0L, CLng(Principal.Trabajador.codigo)), IIf(IsDBNull(readTabla.Item(CampoBase)), 0, readTabla.Item(CampoBase)),
                                                    0, IIf(IsDBNull(readTabla.Item(ConstantesBD.CampoLiquidacion)), ConstantesBD.CadenaVacia, readTabla.Item(ConstantesBD.CampoLiquidacion)), 0)

                    End If

                End If
            End If
        End If
        ' Returns False when the setting is off or the insert wrote no row. It returns True
        ' otherwise, including when no source row was found.
        Return FacturasConFechaHora
    End Function


End Class
