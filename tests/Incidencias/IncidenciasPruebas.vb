''' <summary>029: the incidents screen (Incidencias.frmPrincipal) as the settings screen opens it, and its notify screen.</summary>
Public Class IncidenciasPruebas

    ' Saving an incident takes the next number of constantes (and moves the counter on: Update_BD_Local
    ' with a plain SET list), then the notify screen opens: the employee picked there is written as the
    ' incident's operator (the same).
    <Fact>
    Public Sub GuardarUnaIncidenciaLaNumeraYAvisarApuntaAlEmpleado()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO constantes (nextIncidencia) VALUES (41)")
            bd.Ejecutar("INSERT INTO EMPLEADOS (CODIGO, NOMBRE, APELLIDOS, EMAIL, ACTIVO) VALUES (3, 'Luis', 'Gil', '', -1)")
            Dim f = Incidencias.frmPrincipal.Instance(Conexion(bd), Util(bd))
            ' The screen's Load stops on SQL that is empty (RevisarProceso), after its
            ' first step: the employees that can be notified. That step is run here as Load runs it.
            Invocar(f, "CargarListaEmpleados")
            Try
                Using dialogos As New CierreDialogos()
                    dialogos.Al(Of Incidencias.frmNotificar)(
                        Sub(n)
                            Dim ficha = Descendientes(Ctl(Of Control)(n, "panelEmpleadosIncidencia")).OfType(Of PanelTactil.ObjetoPanel)().First()
                            CierreDialogos.Pulsar(Ctl(Of Button)(ficha, "cmdBoton"))
                            Ctl(Of Button)(n, "cmdNotificarIncidencia").PerformClick()
                        End Sub)
                    Ctl(Of TextBox)(f, "txtDescripcion").Text = "Impresora sin papel"
                    CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdGuardar"))
                End Using
            Finally
                f.Close()
            End Try
            Assert.Equal(42, CInt(bd.Valor("SELECT nextIncidencia FROM constantes")))
            Assert.Equal("Impresora sin papel", bd.Valor("SELECT INCIDENCIA FROM INCIDENCIAS WHERE ID = 41"))
            Assert.Equal("3", bd.Valor("SELECT OPERARIO_EMAIL FROM INCIDENCIAS WHERE ID = 41"))
        End Using
    End Sub

    ' Closing an incident on its state screen (as the incident detail opens it): opening an open incident
    ' confirms it as in process, ticking Closed confirms the closure; each writes its state, employee and
    ' date into that incident (the screen gives its condition with its own WHERE).
    <Fact>
    Public Sub CerrarUnaIncidenciaEscribeSuEstado()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO t_Incidencia (ID, nombre_cliente, empresa, telefono_cliente, direccion, observaciones, idEstadoIncidencia, Fecha_creacion, Hora_creacion) VALUES (4, '', '', '', '', '', 1, '01/12/2026', '10:00')")
            Using f As New Incidencias.frmPrincipal(Conexion(bd), Util(bd), New PermisosEmpleado.PermisosEmpleado(0, "frm_menu_principal"), 0, False),
                  dialogos As New CierreDialogos() With {.Respuesta = DialogResult.Yes}
                dialogos.Al(Of Incidencias.frmCambiaEstadoIncidencia)(
                    Sub(c)
                        Ctl(Of CheckBox)(c, "chkCerrado").Checked = True
                        Ctl(Of Button)(c, "cmdSi").PerformClick()
                    End Sub)
                Assert.Equal(DialogResult.Yes, New Incidencias.frmCambiaEstadoIncidencia(4).ShowDialog())
            End Using
            Assert.Equal(3L, CLng(bd.Valor("SELECT idEstadoIncidencia FROM t_Incidencia WHERE ID = 4")))
            Assert.Equal("0", bd.Valor("SELECT idEmpleado_modificado_estado_cerrada FROM t_Incidencia WHERE ID = 4"))
            Assert.Equal(Date.Now.ToString("dd/MM/yyyy"), bd.Valor("SELECT Fecha_modificado_estado_cerrada FROM t_Incidencia WHERE ID = 4"))
        End Using
    End Sub
End Class
