' Decides whether a distribution history record may be deleted, asks for confirmation in a
' deletion dialog, checks administrator permission, then deletes the record and its dependent
' rows. Invoice lines are logged before they are removed. The handler relies on form state set
' beforehand: conexion, tipo, idHistorico, coordenadasVentana and
' permisoAdministrador_AccesoPrecios.
Imports ClasesComunes.Utilidades.DatosDocumentos
Imports ConexionBD
Imports ConexionBD.ConexionBD
Imports Ventas.Principal

Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

    Private conexion As ConexionBD.ConexionBD
    ''' <summary>
    ''' Document kind compared against "Factura", "Albaran", "VRapido" and "TRapido"; it picks both
    ''' the validation branch and the table to delete from.
    ''' </summary>
    Dim tipo As String

    Private coordenadasVentana As System.Drawing.Point

    ''' <summary>
    ''' Key of the record, concatenated directly into the where-clauses as codigo or NumOrden.
    ''' </summary>
    Friend idHistorico As Long

    ''' <summary>
    ''' Only affects which message text is shown when a "VRapido" deletion is refused.
    ''' </summary>
    Private permisoAdministrador_AccesoPrecios As Boolean

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        Dim eliminarHistoricoDistribucion = True

        If tipo = "Factura" Or tipo = "Albaran" Then

            Dim total = Principal.obtenerTotalAPagar(conexion, idHistorico, tipo)
            ' Rounds half away from zero to cents, so 10.125 becomes 10.13 before it is compared
            ' with haber.
            total = Math.Round(total, 2, MidpointRounding.AwayFromZero)

            Dim haber = obtenerUltimoDebe(conexion, tipo, idHistorico)

            ' Deletion is blocked only when the last debit is strictly greater than the total; for
            ' example, total 50.00 and haber 60.00 blocks it, while equal amounts let it through.
            If haber > total Then
                eliminarHistoricoDistribucion = False
                MsgBox(Preguntas.MSG_NoEliminarFacturaConVales, MsgBoxStyle.Exclamation, Preguntas.TIT_NoEliminarFacturaConVales)
            End If

        ElseIf tipo = "VRapido" Then
            ' "VRapido" records are never deleted here; the permission only changes the message
            ' shown.
            eliminarHistoricoDistribucion = False
            Dim tit = Preguntas.TIT_NoEliminarTicketFactura

            Dim msg = Preguntas.MSG_NoEliminarTicketFactura

            If permisoAdministrador_AccesoPrecios Then
                msg = Preguntas.MSG_NoEliminarTicketFacturaFactorZ
                MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton2, tit)
            Else
                MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton2, tit)
            End If

        End If

        If eliminarHistoricoDistribucion Then
            Dim frmElim As frmEliminar
            ' The confirmation dialog receives the window coordinates and the size of frDatos so
            ' it can be placed over the data area.
            frmElim = New frmEliminar(coordenadasVentana, frDatos.Size, tipo)

            If (frmElim.ShowDialog() = DialogResult.OK) Then

                ' Rows are removed only when the dialog returns OK and the administrator check
                ' also passes.
                If (comprobarPermisoAdministrador()) Then
                    Dim tabla = ""

                    ' Only these three kinds map to a table name.
                    If (tipo = "TRapido") Then
                        tabla = "historicoTicketsDistribuciones"
                    ElseIf (tipo = "Factura") Then
                        tabla = "historicoLineasDistribuciones"
                    ElseIf (tipo = "Albaran") Then
                        tabla = "historicoAlbaranesDistribuciones"
                    End If

                    If (tabla = "historicoLineasDistribuciones") Then

                        ' The row is read before it is deleted so that its values can be recorded.
                        Dim sql = conexion.ConsultaBD_DataTableReader("SELECT * FROM historicoLineasDistribuciones WHERE codigo = " & idHistorico)

                        If (sql.Read()) Then
                            Dim _documento = "Eliminar albarán: " & idHistorico & vbCrLf
                            _documento = _documento & "tipo: " & sql("tipo") & vbCrLf
                            _documento = _documento & "codigo: " & sql("codigo") & vbCrLf
                            _documento = _documento & "concepto: " & sql("concepto") & vbCrLf
                            _documento = _documento & "pvp: " & sql("pvp") & vbCrLf
                            _documento = _documento & "varios: " & sql("varios") & vbCrLf
                            _documento = _documento & "varios2: " & sql("varios2") & vbCrLf
                            _documento = _documento & "varios3: " & sql("varios3") & vbCrLf
                            _documento = _documento & "idTipoIva: " & sql("idTipoIva") & vbCrLf
                            _documento = _documento & "idSujeta: " & sql("idSujeta") & vbCrLf
                            _documento = _documento & "comision: " & sql("comision") & vbCrLf
                            _documento = _documento & "anyadidoMan: " & sql("anyadidoMan") & vbCrLf
                            _documento = _documento & "IdDonadorSangre: " & sql("IdDonadorSangre") & vbCrLf
                            _documento = _documento & "DtoLinea: " & sql("DtoLinea") & vbCrLf
                            ' Null values are replaced with readable placeholder text so the
                            ' concatenation still produces a line.
                            _documento = _documento & "tarifa: " & IIf(IsDBNull(sql("tarifa")), "Sin tarifa", sql("tarifa")) & vbCrLf
                            _documento = _documento & "codigoLineaDistribucion: " & IIf(IsDBNull(sql("codigoLineaDistribucion")), "Sin línea", sql("codigoLineaDistribucion")) & vbCrLf
                            _documento = _documento & "Fecha eliminación: " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & vbCrLf

                            ' Single quotes are doubled so the log text can be inserted as a SQL
                            ' string literal.
                            Dim insertado = conexion.Insert_BD_Local("historialErrores", "'" & _documento.Replace("'", "''") & "'", "")

                            ' Records an incident with category "7", the current user's code and
                            ' the line's idTipoIva.
                            conexion.GenerarIncidencia("Eliminación", "Eliminar distribución en el histórico por el usuario " & Principal.DatosAplicacion.codigo, "", "", CStr(7), CLng(Principal.DatosAplicacion.codigo), "Eliminar distribución: " & idHistorico & " - " & sql("idTipoIva"))

                        End If
                    End If

                    ' This runs after the logging block because that block reads the same row.
                    Dim linDis = conexion.Delete_BD_Local(tabla, "codigo = " & idHistorico)

                    If (tipo = "Albaran") Then
                        ' Dependent rows in "ti" are linked to the record through NumOrden.
                        Dim eliminado = conexion.Delete_BD_Local("ti", "NumOrden = " & idHistorico)
                    ElseIf (tipo = "Factura") Then
                        Dim eliminado = conexion.Delete_BD_Local("vales", "NumOrden = " & idHistorico)

                        ' Only the invoice branch updates the screen to show the deletion and hide
                        ' frDatos.
                        mostrarEliminado(True, False)

                        frDatos.Visible = False
                    End If
                End If
            End If
        End If

    End Sub
End Class
