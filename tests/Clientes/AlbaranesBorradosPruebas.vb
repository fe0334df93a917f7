Imports Clientes

''' <summary>050: the deleted delivery notes (frmAlbaranesBorrados) found by their check.</summary>
Public Class AlbaranesBorradosPruebas

    <Fact>
    Public Sub ComprobarListaLosAlbaranesBorradosQueYaNoEstanEnAlbaranes()
        Using bd As New BaseDatosPrueba(), dialogos As New CierreDialogos()
            ' hace(n) gives the date n days before today as yyyy-MM-dd, so each row sits at a
            ' fixed distance from the run date and the expected result doesn't depend on the day
            ' the test runs.
            Dim hace As Func(Of Integer, String) = Function(dias) Date.Today.AddDays(-dias).ToString("yyyy-MM-dd")
            ' Note 5 was deleted (twice recorded); note 6 is back among the delivery notes; note 3 is older than the period.
            bd.Ejecutar("INSERT INTO ALBARANES_BORRADOS (num_albaran, Total, fechaAlbaran, codigo_cliente) VALUES (5, 60, '" & hace(10) & "', 7)")
            bd.Ejecutar("INSERT INTO ALBARANES_BORRADOS (num_albaran, Total, fechaAlbaran, codigo_cliente) VALUES (5, 65, '" & hace(9) & "', 7)")
            bd.Ejecutar("INSERT INTO ALBARANES_BORRADOS (num_albaran, Total, fechaAlbaran, codigo_cliente) VALUES (6, 30, '" & hace(5) & "', 8)")
            bd.Ejecutar("INSERT INTO ALBARANES_BORRADOS (num_albaran, Total, fechaAlbaran, codigo_cliente) VALUES (3, 20, '" & hace(200) & "', 8)")
            ' Note 6 appearing in Albaranes is what must leave it out of the result, even though
            ' its deleted row falls inside the period.
            bd.Ejecutar("INSERT INTO Albaranes (numalbaran, nv_total) VALUES (6, 30)")
            Dim f As frmAlbaranesBorrados = frmAlbaranesBorrados.Instance(Conexion(bd), Util(bd))
            f.Show()
            Try
                ' The grid is filled by this button's click, so nothing is asserted about it
                ' before the press.
                Ctl(Of Button)(f, "cmdComprobarAlbaranes").PerformClick()
                Dim grid As DataGridView = Ctl(Of DataGridView)(f, "gridRegistros")
                ' Exactly one row: the two records of note 5 give a single line, 6 is dropped for
                ' being in Albaranes and 3 for lying 200 days back.
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal(5L, CLng(grid.Rows(0).Cells("numero").Value))
                Assert.Equal(5L, CLng(grid.Rows(0).Cells("num_albaran").Value))
                ' The line keeps the date of the record 10 days back, not that of the one 9 days
                ' back with total 65.
                Assert.Equal(Date.Today.AddDays(-10), CDate(grid.Rows(0).Cells("Fecha_Albaran").Value).Date)
                Assert.Equal("Num albaranes: 1", Ctl(Of Label)(f, "Label4").Text)
            Finally
                ' The form is closed in Finally so that a failing assertion doesn't leave it on
                ' screen.
                f.Close()
            End Try
        End Using
    End Sub

End Class
