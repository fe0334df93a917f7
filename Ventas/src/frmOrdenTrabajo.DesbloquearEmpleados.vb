' Copies a work order's blocked employee time entries into the OTH table, can set each employee
' back to free and record a stock-hours adjustment, soft-deletes the order's employee clock
' records, and sends the order by email. Both data methods read rows through _ConexionBD and write
' them back one row at a time with its Insert and Update helpers. They build the SQL text by hand,
' passing quoted values through LiteralSql. Each returns True when it finishes, or
' ConexionBD.RETURN_TRUE_ON_ERROR if any step throws.
Imports System.Data.SqlClient
Imports Utilidades.Utilidades1
Imports ConexionBD.ESTADOS_ORDEN_TRABAJO
Imports System.Windows.Forms.DataVisualization.Charting
Imports ConexionBD.PERMISOS

Partial Public Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form's shared state: the connection and utilities used by every method here, plus the
    ''' work order code, its id and the client id that the email button forwards.
    ''' </summary>
    Dim _ConexionBD As ConexionBD.ConexionBD
    Dim _Utilidades As Utilidades.Utilidades1
    Dim _codigoOT As String
    Dim idOrdenTrabajo As Long
    Friend idCliente As Long

    ''' <summary>
    ''' Takes only rows with bloqueado=1 for the given order, turns each into an OTH row, and may
    ''' also change that employee's state and stock hours.
    ''' </summary>
    Private Function DesbloquearEmpleados(idOT As Long) As Boolean
        DesbloquearEmpleados = True
        Try
            Dim dtr As DataTableReader
            Dim cad As String

            cad = "select P.*,PR.codigo as codigoProveedor, PR.idProveedor, V.matricula from Empleados_Partes as P inner join Empleados AS E on E.idEmpleado=P.idEmpleado left join Vehiculos as V on P.idVehiculo=V.idVehiculo left join Proveedores as PR " &
             "on PR.idProveedor=P.idProveedor where P.bloqueado=1 AND P.idOrdenTrabajo=" & idOT
            ' The shop filter is added only when a client is set, so a shop with no client does
            ' not narrow the query.
            If _ConexionBD.idCliente > 0 Then
                cad = cad & " and p.idCliente=" & _ConexionBD.idCliente
                If _ConexionBD.Tienda > 0 Then
                    cad = cad & " and p.idTienda=" & _ConexionBD.Tienda
                End If
            End If
            dtr = _ConexionBD.ConsultaBD_DataTableReader(cad)
            While dtr.Read

                Dim consulta As String = "INSERT INTO [dbo].OTH ([ts],[p-itipoh],[p-iith],[p-icod-emp],[p-inom-subcontrata]," &
                                "[p-iID_Vehiculo],[p-ifh-ini],[p-ifh-fin],[p-ih-ini],[p-ih-fin],[p-iobserv]," &
                                "[p-estado],[p-ibloqueado],[p-ieliminado]) VALUES(GetDate(),"
                ' tipoHora and deleted are added without quotes because they go in as numbers,
                ' while every text column goes through LiteralSql inside single quotes.
                consulta = consulta & dtr("tipoHora") & ",'" & LiteralSql(dtr("idEmpleadoHora")) & "','" & LiteralSql(dtr("codigoEmpleado")) & "','" & LiteralSql(dtr("codigoProveedor")) & ""
                consulta = consulta & "','" & LiteralSql(dtr("matricula")) & "','" & LiteralSql(dtr("FH_inicio")) & "','" & LiteralSql(dtr("FH_fin")) & "','" & LiteralSql(dtr("H_inicio")) & ""
                ' The observations column is always written as an empty string, whatever the
                ' source row holds.
                consulta = consulta & "','" & LiteralSql(dtr("H_fin")) & "','" & "" & "','" & LiteralSql(dtr("estado")) & "','" & LiteralSql(dtr("bloqueado")) & "'," & dtr("deleted") & ")"
                Dim estado As Integer
                estado = _ConexionBD.Insert_BD_Local("OTH", consulta, "")
                ' Only rows whose tipoHora equals ConexionBD.EMPLEADO go on to the employee-state
                ' and stock steps.
                If dtr("tipoHora") = ConexionBD.EMPLEADO Then
                    ' The If(...,0) turns a missing result into 0, so a code with no matching
                    ' employee, or one without modificarSinHorasEnOt=1, skips the update.
                    If If(_ConexionBD.ConsultaBD_Rapida("select idEstadoEmpleado from Empleados where codigoEmpleado='" & LiteralSql(dtr("codigoEmpleado")) _
                                                     & "' AND modificarSinHorasEnOt=1",, DINERO),0) <> 0 Then
                        'update en tabla empleados pasandolo a libre
                        Dim stock As Double = Principal.ObtenerStock(_ConexionBD, dtr("idEmpleado"))
                        ' Sets the employee to the LIBRE state by idEmpleado, while the check
                        ' above looked the employee up by code.
                        estado = _ConexionBD.Update_BD_Local("Empleados", "idEstadoEmpleado=" & ConexionBD.ESTADOS_EMPLEADO.LIBRE, "idEmpleado=" & dtr("idEmpleado"))
                        ' The Horas_Stock row is written only when the StockSinHoras_OT preference
                        ' is on.
                        If CambiosSegunPreferencias.StockSinHoras_OT Then
                            consulta = ("")
                            consulta = consulta & "idEmpleadoHora=" & dtr("idEmpleado")
                            consulta = consulta & ",tipoHora=" & ConexionBD.EMPLEADO
                            consulta = consulta & ",motivo=" & ConexionBD.MOTIVO_HORAS_STOCK.AJUSTE_MANUAL
                            ' This date text uses the yyyyMMdd form, read the same under any database language.
                            consulta = consulta & ",FH_stock='" & DateTime.Now.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"
                            consulta = consulta & ",FH_inicio='" & LiteralSql(dtr("FH_inicio")) & "'"
                            consulta = consulta & ",idOrdenTrabajo=" & idOT
                            consulta = consulta & ",idProveedor=" & Principal.Proveedor_Propio.codigo
                            consulta = consulta & ",NHoras=" & Principal.HoraReferenciaClienteString
                            consulta = consulta & ",vacaciones=0"
                            consulta = consulta & ",deleted=0"
                            consulta = consulta & ",Comentario='Horas introducidas sin cargo a stock debido a que se ha fichado en sin horas y se ha seleccionado esa opción en preferencias'"
                            Dim idHoraStock As Integer = _ConexionBD.Insert_BD_Local("Horas_Stock", consulta, "")
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
            Return ConexionBD.RETURN_TRUE_ON_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Gives an empty string for Nothing or DBNull and doubles each single quote, so O'Neil becomes
    ''' O''Neil and stays one SQL text literal.
    ''' </summary>
    Private Shared Function LiteralSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' The inner join with Empleados limits this to clock records whose user exists as an employee,
    ''' and each one is marked deleted=1 instead of being removed.
    ''' </summary>
    Private Function EliminarFichajes(idOT As Long) As Boolean
        EliminarFichajes = True
        Try
            Dim dtr As DataTableReader
            Dim cad As String = "SELECT * from Registro_Fichajes r " & " inner join Empleados e on e.idEmpleado=r.idUsuario where r.tipo_usuario=" & ConexionBD.EMPLEADO & " and r.idOrdenTrabajo=" & idOT
            dtr = _ConexionBD.ConsultaBD_DataTableReader(cad)
            While dtr.Read
                Dim estado As String = ("")
                estado = estado & "deleted=1"
                Dim idFichaje As Integer = _ConexionBD.Update_BD_Local("Registro_Fichajes", estado, "idRegistroFichaje=" & dtr("idRegistroFichaje"))
            End While
        Catch ex As Exception
            Return ConexionBD.RETURN_TRUE_ON_ERROR
        End Try
    End Function

    ''' <summary>
    ''' Passes the form's connection, utilities, order code and id, the address shown in lblEmail
    ''' and the client id to the shared email routine.
    ''' </summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        Utilidades.EmailsSesion.EnviarCorreoBelbedex(_ConexionBD, _Utilidades, _codigoOT, idOrdenTrabajo, lblEmail.Text, idCliente)
    End Sub
End Class
