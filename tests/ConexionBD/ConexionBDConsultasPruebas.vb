''' <summary>Las lecturas de ConexionBD que añade ConexionBD.Consultas.vb, sobre la base de datos de prueba.</summary>
Public Class ConexionBDConsultasPruebas

    ' 022 Imprimir.ValidacionesPaisLetras: "SELECT * FROM Sistema_Parametros WHERE ..." leído con ConsultaBD_DataTableReader y Read.
    <Fact>
    Public Sub ConsultaBD_DataTableReaderLeeLasFilasYUnaConsultaErroneaNoDaNinguna()
        Using bd As New BaseDatosPrueba()
            Dim oBD As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
            ' Two rows, so that the WHERE has one to leave out and the reader must stop after
            ' "dos".
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA, textolibre) VALUES ('A', 'uno')")
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA, textolibre) VALUES ('B', 'dos')")

            Dim dr As DataTableReader = oBD.ConsultaBD_DataTableReader("SELECT textolibre FROM INCIDENCIAS WHERE COD_INCIDENCIA='B'")
            Assert.True(dr.Read())
            Assert.Equal("dos", dr("textolibre"))
            Assert.False(dr.Read())

            ' A query on a missing table gives a reader that reads no rows instead of throwing, so
            ' a caller looping on Read simply gets nothing.
            Dim malo As DataTableReader = oBD.ConsultaBD_DataTableReader("SELECT * FROM TABLA_QUE_NO_EXISTE")
            Assert.False(malo.Read())
        End Using
    End Sub

    ' 045 frmOrdenTrabajo.DesbloquearEmpleados: If(ConsultaBD_Rapida(...), 0) - sin fila cuenta el valor por defecto.
    <Fact>
    Public Sub ConsultaBD_RapidaDaElPrimerValorOElValorPorDefecto()
        Using bd As New BaseDatosPrueba()
            Dim oBD As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA, CODIGO_EMPLEADO_AUTOR) VALUES ('A', 7)")
            ' The second argument is left empty and GetType(Double) asks for the value as Double,
            ' so the stored 7 comes back as 7.0.
            Assert.Equal(7.0, oBD.ConsultaBD_Rapida("SELECT CODIGO_EMPLEADO_AUTOR FROM INCIDENCIAS WHERE COD_INCIDENCIA='A'", , GetType(Double)))
            ' No row has code Z, so the default passed as second argument, 0, is what comes back.
            Assert.Equal(0, oBD.ConsultaBD_Rapida("SELECT CODIGO_EMPLEADO_AUTOR FROM INCIDENCIAS WHERE COD_INCIDENCIA='Z'", 0))
        End Using
    End Sub
End Class
