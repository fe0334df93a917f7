' Applies pending rows for one local from the central database to local stock, then deletes them.
' For each matching row, ObtenerStock supplies the current stock and the row's value is subtracted
' from it. When FU_hay_hueco is set, a record of the change, stamped with today's date and the
' current employee's code, is also inserted.
Partial Public Module Principal

    Friend FU_hay_hueco As Boolean
    ''' <summary>
    ''' Must be set before FU_hay_hueco is True, since its Codigo is read while building the record.
    ''' </summary>
    Friend EmpleadoActual As PermisosEmpleado.PermisosEmpleado



    Private Sub ActualizarTablasLocales(BD_central As ConexionBD.ConexionBD, p_id_local As Long)
        Dim sql, mensaje As String
        Dim center_reader As DataTableReader
        Dim res As Integer

        sql = Cadenas.Obtener(164177) & p_id_local
        center_reader = BD_central.ConsultaBD_DataTableReader(sql)
        While center_reader.Read()
            ' Rows without the expected value are skipped but are still removed by the delete at
            ' the end.
            If center_reader.Item(Cadenas.Obtener(70663)) = Cadenas.Obtener(12834) Then
                Dim stock As Double
                stock = ObtenerStock(BD_central, center_reader.Item(Cadenas.Obtener(164270)))

                ' The new value is the stock minus the row's value, so stock 10 and value 3 store
                ' 7.
                res = BD_central.Update_BD_Local(Cadenas.Obtener(12837),
                                                 Cadenas.Obtener(12856) & stock - center_reader.Item(Cadenas.Obtener(3564)) & Cadenas.Obtener(9769),
                                                 Cadenas.Obtener(12869) & center_reader.Item(Cadenas.Obtener(164270)))

                If FU_hay_hueco Then
                    mensaje = ""
                    mensaje = Cadenas.Obtener(12888) & center_reader.Item(Cadenas.Obtener(164270)) & Cadenas.Obtener(9769)
                    mensaje = mensaje & Cadenas.Obtener(12903) & center_reader.Item(Cadenas.Obtener(8520)) & Cadenas.Obtener(9769)
                    mensaje = mensaje & Cadenas.Obtener(12918) & center_reader.Item(Cadenas.Obtener(3564)) & Cadenas.Obtener(9769)
                    mensaje = mensaje & Cadenas.Obtener(9756) & Now.ToShortDateString() & Cadenas.Obtener(9769)
                    mensaje &= Cadenas.Obtener(164285)
                    mensaje = mensaje & Cadenas.Obtener(9884) & EmpleadoActual.Codigo & Cadenas.Obtener(9769)
                    mensaje &= Cadenas.Obtener(46583)
                    BD_central.Insert_BD_Local(Cadenas.Obtener(12965), mensaje, "")

                End If
            End If

        End While
        ' This runs only after every row is read, so an exception inside the loop leaves all of
        ' the local's rows in place.
        BD_central.Delete_BD_Local(Cadenas.Obtener(70636), Cadenas.Obtener(93780) & p_id_local)


    End Sub


End Module
