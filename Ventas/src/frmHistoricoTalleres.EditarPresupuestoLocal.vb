' Removes a sale from the database selected by proc and opens printouts for entries in the
' historical sales grid. EditarPresupuestoLocal first resolves the sale table, service-column
' name, document directory and parent menu code for that database. For repair and body-shop sales
' it copies the sale row into the insurance-estimate table and raises an incidence. Then it
' deletes the sale and its service rows. historico_paretoClick picks a report or the reprint form
' from the current grid row and proc; both methods read the form-level nombre_cliente as the sale
' number.
Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    Dim c As Utilidades.Utilidades1
    ''' <summary>
    ''' Database code that both methods branch on; it must be set before either runs.
    ''' </summary>
    Dim proc As String

    ''' <summary>
    ''' Moves the sale numbered nombre_cliente out of the local sales table; any exception is shown
    ''' in a message box and not rethrown.
    ''' </summary>
    Private Sub EditarPresupuestoLocal()
        Dim tabla As String = ""
        Dim campo_venta As String = BD_SERVI.Tablas.Servicio_Ventas.numero_venta
        Dim directorio As String = ""
        Dim menu_padre_incidencia As Long = Codigos.OpcionesMenu.HIST_PRESUPUESTO

        ' Only body shop and private override campo_venta, so repairs keeps the BD_SERVI column.
        ' An unmatched proc leaves tabla empty and the menu code at HIST_PRESUPUESTO.
        If proc = Codigos.BBDD.SERVIDOR Then
            tabla = BD_SERVI.Tablas.Ventas.TABLA_VENTAS
            directorio = Codigos.Directorios.SERVIDOR_VENTAS
            menu_padre_incidencia = Codigos.OpcionesMenu.HIST_SERVIDOR
        ElseIf proc = Codigos.BBDD.REPARACIONES Then
            tabla = BD_REPA.Tablas.Ventas.TABLA_VENTAS
            directorio = Codigos.Directorios.REPARACIONES_VENTAS
            menu_padre_incidencia = Codigos.OpcionesMenu.HIST_REPARACIONES
        ElseIf proc = Codigos.BBDD.BODY_SHOP Then
            tabla = BD_BODY.Tablas.Ventas.TABLA_VENTAS
            campo_venta = BD_BODY.Tablas.Servicio_Ventas.numero_venta
            directorio = Codigos.Directorios.BODY_SHOP_VENTAS
            menu_padre_incidencia = Codigos.OpcionesMenu.HIST_BODY_SHOP
        ElseIf proc = Codigos.BBDD.PRIVADO Then
            tabla = BD_PRIVA.Tablas.Ventas.TABLA_VENTAS
            campo_venta = BD_PRIVA.Tablas.Servicio_Ventas.numero_venta
            directorio = Codigos.Directorios.PRIVADO_VENTAS
            menu_padre_incidencia = Codigos.OpcionesMenu.HIST_PRIVADO
        End If

        Try

            ' Only these two databases archive the sale before deleting it; servidor and private
            ' sales are just deleted.
            If proc = Codigos.BBDD.REPARACIONES Or proc = Codigos.BBDD.BODY_SHOP Then

                Dim dr As DataTableReader = BD.ConsultaBD_DataTableReader("select * from " & tabla & " where numero_venta = " & nombre_cliente)
                If dr.Read = True Then

                    ' Builds a list of field = value pairs, each value followed by
                    ' SEPARADOR_VALOR, for Insert_BD_Local.
                    Dim sql As String = "numero_venta = " & nombre_cliente & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",codigo_cliente = " & dr.Item(Tablas_BD.Ventas.codigo_cliente) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",modo_entrada = " & dr.Item(s_punto.modo_entrada) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & " ,fecha_entrada = " & dr.Item(s_punto.fecha_entrada) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",matricula = " & dr.Item(s_punto.matricula) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",marca = " & dr.Item(s_punto.marca) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",modelo = " & dr.Item(s_punto.modelo) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",vin = " & dr.Item(s_punto.vin) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",color = " & dr.Item(s_punto.color) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",km = " & dr.Item(s_punto.km) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",combustible = " & dr.Item(s_punto.combustible) & Codigos.BBDD.SEPARADOR_VALOR

                    ' The company comes from the current session, not from the copied row.
                    sql = sql & ",empresa = " & Principal.empresa.codigo & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",telefono_cliente = " & dr.Item(s_punto.telefono_cliente) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",observaciones = " & dr.Item(s_punto.observaciones) & Codigos.BBDD.SEPARADOR_VALOR

                    sql = sql & ",ultima_actualizacion = " & DateTime.Now.ToString("yyyyMMdd") & Codigos.BBDD.SEPARADOR_VALOR

                    ' Stores the source database code so the estimate records where it came from.
                    sql = sql & ",estado_venta = " & proc & Codigos.BBDD.SEPARADOR_VALOR

                    BD.Insert_BD_Local(Tablas_BD.Presupuestos_Aseg.tb_presu_aseg, sql, "")
                    ' The incidence key is ID_PRESUPUESTO_VENTAS with the sale number appended.
                    ' The path is the directory, the number, a hyphen and the row's color value.
                    BD.GenerarIncidencia(tabla, Codigos.FC_Incidencias.ID_PRESUPUESTO_VENTAS & nombre_cliente, "", "", menu_padre_incidencia, Principal.empresa.codigo, directorio & nombre_cliente & "-" & dr.Item(s_punto.color))

                End If
                ' Runs whether or not a row was found.
                dr.Close()

            End If


            ' Service rows are deleted only when this delete removes at least one sale row.
            ' Servidor sales keep their service rows.
            If BD.Delete_BD_Local(tabla, Codigos.FC_Incidencias.ID_PRESUPUESTO_VENTAS & nombre_cliente) > 0 Then

                If proc = Codigos.BBDD.BODY_SHOP Then
                    ' Body shop service rows are deleted from the BD_BODY table by the campo_venta
                    ' set above.
                    If BD.Delete_BD_Local(BD_BODY.Tablas.Servicio_Ventas.tabla_servicio_ventas, campo_venta & "=" & nombre_cliente) > 0 Then

                    End If
                ElseIf proc <> Codigos.BBDD.SERVIDOR Then
                    ' Repairs and private sales use the shared service table with the column
                    ' chosen at the top.
                    If BD.Delete_BD_Local(Codigos.Servicio.tabla, campo_venta & "=" & nombre_cliente) > 0 Then

                    End If
                End If

            End If

        Catch ex As Exception
            ' Steps already completed stay done; nothing is rolled back.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Prints from the current grid row. A non-empty estimate number always opens the
    ''' private-database report. Otherwise talleres gets the reprint form, and any other database
    ''' gets a report for nombre_cliente.
    ''' </summary>
    Private Sub historico_paretoClick(sender As Object, e As EventArgs)

        If gridVentas.CurrentRow.Cells(Codigos.ColumnasGrid.NUMERO_PRESUPUESTO).Value.ToString.Length > 0 Then
            ' CLng throws if the cell holds non-numeric text. The report object is only
            ' constructed and used nowhere else here.
            Dim mostrar_report As New ImpresionVentas.MostrarReport(BD, Codigos.BBDD.PRIVADO, CLng(gridVentas.CurrentRow.Cells(Codigos.ColumnasGrid.NUMERO_PRESUPUESTO).Value), "", Principal.agencia, False)
        Else
            If proc = Codigos.BBDD.TALLERES Then
                ' Instance is called rather than New, and the result is then shown.
                Dim frm As ImpresionVentas.frmReimpresion = ImpresionVentas.frmReimpresion.Instance(BD, c, Codigos.OpcionesMenu.HIST_PRESUPUESTO, c.disco_num & c.proc)
                frm.Show()
            Else
                Dim mostrar_report As New ImpresionVentas.MostrarReport(BD, proc, nombre_cliente, "", Principal.agencia, False)
            End If

        End If
    End Sub

End Class
