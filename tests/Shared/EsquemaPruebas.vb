''' <summary>
''' Checks that the test database's schema creates the INCIDENCIAS table, by inserting one row into
''' it and counting it back.
''' </summary>
Public Class EsquemaPruebas
    <Fact>
    Public Sub ElEsquemaCreaLasTablasDelPrograma()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO INCIDENCIAS (COD_INCIDENCIA, textolibre) VALUES ('A', 'x')")
            Assert.Equal(1, CInt(bd.Valor("SELECT COUNT(*) FROM INCIDENCIAS")))
        End Using
    End Sub
End Class
