Imports System.Reflection

''' <summary>024: the update notice (installed and published versions, licence and maintenance check).</summary>
Public Class ActualizacionesPruebas

    Private Shared Function Global_(nombre As String) As Object
        Return GetType(Actualizaciones.frmAviso).Assembly.GetType("Actualizaciones.Globales").GetField(nombre, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
    End Function

    Private Shared Function Aviso(bd As BaseDatosPrueba) As Actualizaciones.frmAviso
        Return Actualizaciones.frmAviso.Instance(New ConexionBD.ConexionBD(bd.Conexion, 0, 0), New Utilidades.Utilidades1(bd.Conexion, "D1", "P1", "TPV", ""), New Point(0, 0), New Size(500, 113))
    End Function

    <Fact>
    Public Sub AvisoLeeLaVersionDelEquipoYLaPublicadaYSeCierraAlMostrarse()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Actualizacion (idEquipo, Numero_Version) VALUES ('D1P1', '12345678901')")
            bd.Ejecutar("INSERT INTO equipos (actualizacion) VALUES ('1234567890123')")
            Dim f As Actualizaciones.frmAviso = Aviso(bd)
            ' The stored numbers are shown with their dots: 4.3.4 for eleven digits, 4.4.4 for more than twelve.
            Assert.Equal("1234.567.8901", Global_("glb_VersionSolver"))
            Assert.Equal("1234.5678.0123", Global_("glb_PadreVerisonSolverAct"))
            f.Show()
            Application.DoEvents()
            Assert.Equal(DialogResult.No, f.DialogResult)
            Assert.False(f.Visible)
            ' Once closed, the next request builds a new notice.
            Dim otro As Actualizaciones.frmAviso = Aviso(bd)
            Assert.NotSame(f, otro)
            otro.Show()
            Application.DoEvents()
        End Using
    End Sub

    <Fact>
    Public Sub LicenciaYMantenimientoSoloValenSinCaducarLaTemporalYParaLosTiposDePago()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 1, -1, '2099-01-01')")
            Dim f As Actualizaciones.frmAviso = Aviso(bd)
            Assert.True(f.ComprobacionLicenciaYMantenimiento())
            bd.Ejecutar("UPDATE LICENCIAS SET FECHA_CADUCIDAD = '2000-01-01'")
            Assert.False(f.ComprobacionLicenciaYMantenimiento())
            bd.Ejecutar("UPDATE LICENCIAS SET TIPO_LICENCIA = 2")
            Assert.True(f.ComprobacionLicenciaYMantenimiento())
            bd.Ejecutar("UPDATE LICENCIAS SET TIPO_LICENCIA = 5")
            Assert.False(f.ComprobacionLicenciaYMantenimiento())
            f.Show()
            Application.DoEvents()
        End Using
    End Sub
    ' Update: the notice's record of this machine takes the published version (Update_BD_Local with a
    ' plain SET list), marked downloaded and not installed when the first row is that version; then the
    ' update page is opened in the browser, which this machine lacks.
    <Fact>
    Public Sub ActualizarApuntaLaVersionPublicadaEnElRegistroDelEquipo()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Actualizacion (idEquipo, Numero_Version) VALUES ('D1P1', '12345678901')")
            bd.Ejecutar("INSERT INTO equipos (actualizacion) VALUES ('1234567890123')")
            bd.Ejecutar("INSERT INTO Actualizaciones (Actualizacion, Numero_VersionSolver, Descargada, Instalada, fecha_instalada, Proceso) VALUES ('1234.5678.0123', '1234.567.8901', 0, -1, '2024-01-01', 'D1P1')")
            ' Built as the main menu builds it (not through Instance).
            Dim f As New Actualizaciones.frmAviso(Conexion(bd), Util(bd), New Point(0, 0), New Size(500, 113))
            Try
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdActualizar"))
            Catch ex As System.ComponentModel.Win32Exception
            End Try
            Assert.Equal("1234.5678.0123", bd.Valor("SELECT Numero_VersionSolver FROM Actualizaciones WHERE Proceso = 'D1P1'"))
            Assert.NotEqual(0L, CLng(bd.Valor("SELECT Descargada FROM Actualizaciones")))
            Assert.Equal(0L, CLng(bd.Valor("SELECT Instalada FROM Actualizaciones")))
            Assert.True(IsDBNull(bd.Valor("SELECT fecha_instalada FROM Actualizaciones")))
            f.Close()
        End Using
    End Sub

    ' A row kept for another machine, read first, does not stand for this one: this machine's record, already on
    ' the published version, is the one compared, so it is marked downloaded and not installed.
    <Fact>
    Public Sub ActualizarComparaElRegistroDelEquipoYNoElDeOtro()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO Actualizacion (idEquipo, Numero_Version) VALUES ('D1P1', '12345678901')")
            bd.Ejecutar("INSERT INTO equipos (actualizacion) VALUES ('1234567890123')")
            bd.Ejecutar("INSERT INTO Actualizaciones (Actualizacion, Numero_VersionSolver, Descargada, Instalada, Proceso) VALUES ('1234.567.8901', '1234.567.8901', 0, -1, 'OTRO')")
            bd.Ejecutar("INSERT INTO Actualizaciones (Actualizacion, Numero_VersionSolver, Descargada, Instalada, Proceso) VALUES ('1234.5678.0123', '1234.567.8901', 0, -1, 'D1P1')")
            Dim f As New Actualizaciones.frmAviso(Conexion(bd), Util(bd), New Point(0, 0), New Size(500, 113))
            Try
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdActualizar"))
            Catch ex As System.ComponentModel.Win32Exception
            End Try
            Assert.NotEqual(0L, CLng(bd.Valor("SELECT Descargada FROM Actualizaciones WHERE Proceso = 'D1P1'")))
            Assert.Equal(0L, CLng(bd.Valor("SELECT Instalada FROM Actualizaciones WHERE Proceso = 'D1P1'")))
            Assert.Equal(0L, CLng(bd.Valor("SELECT Descargada FROM Actualizaciones WHERE Proceso = 'OTRO'")))
            f.Close()
        End Using
    End Sub
End Class
