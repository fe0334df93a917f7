Imports ConexionBD.ConexionBD
Imports ConexionBD.ObtenerDatosString
Imports Utilidades.Funciones
Partial Public Class frmHistorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the same connection the constructor assigns to the form's other connection fields; the
    ''' query, the inserts and the stock update below all go through it.
    ''' </summary>
    Private db As ConexionBD.ConexionBD
    Dim TipoServicios As String

    ''' <summary>
    ''' Reads the lines of NumPresupuesto from the chosen table and inserts each one again under
    ''' NumOrden into that same table. It can then lower each article's stock and log the movement.
    ''' </summary>
    Private Sub ComprobarAnadirNumeroOrdenADetalle(numcopia As String, NumPresupuesto As Long, NumOrden As Long)
        Dim FormatoFecha As String = str29365
        ' This default applies to every branch except the str19978 one, which replaces it with its
        ' own flag.
        Dim Reescribir As Boolean = num71776 <> 0
        Dim TablaDestino As String = ""

        ' If TipoServicios matches none of the three constants, TablaDestino stays an empty string
        ' in both the query and the inserts.
        If TipoServicios = str19978 Then
            TablaDestino = str29484
            Reescribir = num71788 <> 0
        ElseIf (TipoServicios = str7096) Then
            TablaDestino = str38052
        ElseIf (TipoServicios = str5168) Then
            TablaDestino = str13095
        End If
        Dim strSQL As String = str38112 & TablaDestino & str92652 & NumPresupuesto
        Dim Tabla As DataTableReader = db.ConsultaBD_DataTableReader(strSQL)
        While (Tabla.Read())
            ' IIf returns either the default or the raw field before the conversion to the
            ' declared type, so a DBNull value is never converted.
            Dim Codigo As Long = IIf(IsDBNull(Tabla(str8486)), num71808, Tabla(str8486))
            Dim Concepto As String = IIf(IsDBNull(Tabla(str8501)), num71812, Tabla(str8501))
            Dim Descripcion As String = IIf(IsDBNull(Tabla(str8520)), num71816, Tabla(str8520))
            ' Descriptions longer than num71820 are cut with Substring(num71824, num71828).
            If (Descripcion.Length > num71820) Then
                Descripcion = Descripcion.Substring(num71824, num71828)
            End If
            Dim Cantidad As Double = IIf(IsDBNull(Tabla(str3564)), num71832, Tabla(str3564))
            Dim PVP As Double = IIf(IsDBNull(Tabla(str3633)), num71836, Tabla(str3633))
            Dim Descuento As Double = IIf(IsDBNull(Tabla(str8543)), num71840, Tabla(str8543))
            Dim IvaAplicado As Double = IIf(IsDBNull(Tabla(str8568)), num71844, Tabla(str8568))
            Dim Observ As String = IIf(IsDBNull(Tabla(str8581)), str92691, Tabla(str8581))
            Dim Idconce As Integer = IIf(IsDBNull(Tabla(str3338)), num71848, Tabla(str3338))
            Dim ImporteIVA As Double = IIf(IsDBNull(Tabla(str3662)), num71852, Tabla(str3662))
            Dim TotalLinea As Double = IIf(IsDBNull(Tabla(str6026)), num71856, Tabla(str6026))
            TotalLinea = Math.Round(TotalLinea, num71860, CType(num71864, MidpointRounding))
            ' This reads the same column as Observ. Only this copy is used in the insert and in
            ' the stock check.
            Dim Observaciones As String = IIf(IsDBNull(Tabla(str8581)), str92691, Tabla(str8581))

            ' Each row has its own Try. A failed insert or stock step shows its message, and the
            ' loop goes on with the next row. A line already inserted stays inserted if the stock
            ' step after it fails.
            Try
                Dim strSQLInsert As String = ""
                strSQLInsert += str12306 & NumOrden & str9769
                strSQLInsert += str12660 & Codigo & str9769
                strSQLInsert += str12677 & Concepto & str9769
                strSQLInsert += str12698 & Descripcion & str9769
                strSQLInsert += str12723 & PVP & str9769
                strSQLInsert += str12754 & Cantidad & str9769
                strSQLInsert += str12773 & IvaAplicado & str9769
                strSQLInsert += str10624 & TotalLinea & str9769
                strSQLInsert += str12788 & Descuento & str9769
                strSQLInsert += str10643 & ImporteIVA & str9769
                strSQLInsert += str12815 & Observaciones & str9769
                strSQLInsert += str11953 & Idconce & str9769

                Dim Resultado As Integer = db.Insert_BD_Local(TablaDestino, strSQLInsert, "")
                If Reescribir = True Then
                    ' Stock is moved only when rewriting is on and the line's observations equal
                    ' str12834.
                    If Observaciones = str12834 Then
                        Dim Stock As Double = Principal.ObtenerStock(db, Codigo)

                        ' The subtraction happens before concatenation. For example, a stock of 10
                        ' and a quantity of 3 write 7. The stock is read again for each line, so
                        ' repeated codes keep lowering it.
                        Dim ResultadoUpdate As Integer = db.Update_BD_Local(str12837,
                        str12856 & Stock - Cantidad & str9769,
                                                            str12869 & Codigo)
                        If (If(Principal.ModuloMovimientosStocks, 1, 0) = num71876) Then
                            strSQLInsert = ""
                            strSQLInsert += str12888 & Codigo & str9769
                            strSQLInsert += str12903 & Descripcion & str9769
                            strSQLInsert += str12918 & Cantidad & str9769
                            strSQLInsert += str9756 & DateTime.Now.ToString(FormatoFecha) & str9769
                            strSQLInsert += str12937 & NumOrden & str9769
                            strSQLInsert += str9884 & Principal.UsuarioActual.codigo & str9769

                            ' A line that meets both tests gets the str12950 fragment; every other
                            ' line gets str46583.
                            If (Cantidad < num71880 And TipoServicios = str5168) Then
                                strSQLInsert += str12950
                            Else
                                strSQLInsert += str46583
                            End If

                            strSQLInsert += str46598 & TipoServicios & str9769

                            Dim Result As Integer = db.Insert_BD_Local(str12965, strSQLInsert, "")
                        End If
                    End If
                End If
            Catch EX As Exception
                System.Windows.Forms.MessageBox.Show(EX.Message)
            End Try

        End While
        ' The reader is closed only when the loop finishes. An exception raised by the reads
        ' outside the Try leaves the method before this line.
        Tabla.Close()
    End Sub

End Class
