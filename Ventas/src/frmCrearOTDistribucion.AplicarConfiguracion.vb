Imports ConexionBD
Partial Public Class frmCrearOTDistribucion
    Inherits System.Windows.Forms.Form

    Dim cConexion As ConexionBD.ConexionBD
    Dim tipoOperacion As String
    Dim soloLectura As Boolean
    Dim idOTOriginal As Long

    Public Function ObtenerProximoPresupuesto() As Long
        Dim id As Long = C00001
        Dim tipo As String = CadenaVacia
        ' The chained single-line If picks the table name for the operation type, and the first
        ' matching comparison wins; when none match, tipo stays CadenaVacia.
        If (tipoOperacion = C18503) = (Not C00000) Then tipo = C17720 Else If (tipoOperacion = C03488) = (Not C00000) Then tipo = C47300 Else If (tipoOperacion = C59334) = (Not C00000) Then tipo = C08250 Else If (tipoOperacion = C51619) = (Not C00000) Then tipo = C35308

        Dim cp As String = C57491 & tipo & C32976
        ' The store filter sits inside the client check, so a store is added to the query only
        ' when a client is also set.
        If (cConexion.idCliente > C00001) Then
            cp &= C60879 & cConexion.idCliente
            If (cConexion.tienda > C00001) Then cp &= C57832 & cConexion.tienda
        End If
        Dim consult As DataTableReader = cConexion.ConsultaBD_DataTableReader(cp)
        ' Only the first row is read; with no row, id keeps its starting value.
        If (consult.Read()) Then

            id = consult(C54337)
        End If
        Return id
    End Function

    ''' <summary>
    ''' Writes one detail record per grid row into the table chosen by operation type; for operation
    ''' types that move stock, it also changes the product's stock and may log the movement.
    ''' </summary>
    Private Sub AplicarConfiguracion()
        Dim permitirStockNegativo As Boolean = False
        Dim tipo As String = CadenaVacia
        ' The operation type sets both the target table and permitirStockNegativo, which only two
        ' of the four branches turn on.
        If (tipoOperacion = C18503) = (Not C00000) Then
            tipo = C59003
            permitirStockNegativo = (Not C00000)
        Else

            If (tipoOperacion = C03488) = (Not C00000) Then
                tipo = C73914
            ElseIf (tipoOperacion = C59334) = (Not C00000) Then
                tipo = C08146
            ElseIf (tipoOperacion = C51619) = (Not C00000) Then
                tipo = C34562
                permitirStockNegativo = (Not C00000)
            End If
        End If

        ' Numbers the detail rows in grid order and is stored with each inserted record.
        Dim indexDetalleStockNegativo As Long = C00001
        For Each d As DataGridViewRow In gridDetalles.Rows
            Dim idProducto As Long = d.Cells(C13637).Value
            Dim codReferencia As String = d.Cells(C13585).Value
            Dim nombreProducto As String = d.Cells(C13430).Value
            If (nombreProducto.Length > C00001) Then nombreProducto = nombreProducto.Substring(C00000, C47272)
            Dim udsReq As Double = d.Cells(C25387).Value
            Dim precioSinIva As Double = d.Cells(C14232).Value
            Dim precioBase As Double = d.Cells(C02317).Value
            Dim preciConIva As Double = d.Cells(C07486).Value
            Dim textoAdicional As String = d.Cells(C08652).Value
            Dim idFila As Integer = d.cells(C15319).Value
            Dim udsOriginales As Double = d.Cells(C03662).Value
            Dim idRum As Integer = d.Cells(C17879).Value
            Dim impIvaAplicado As Double = Principal.ObtenerValorImpuesto(soloLectura, preciConIva, precioBase)
            ' MidpointRounding.ToEven sends a value exactly halfway between two results to the
            ' even neighbour, not always upward.
            impIvaAplicado = Math.Round(impIvaAplicado, C00001, MidpointRounding.ToEven)
            Dim tipoLinea As String = d.Cells(C58208).Value


            'Insertamos el detalle
            Try
                Dim cpDetalle As String = CadenaVacia
                ' Each field fragment is joined with its value and closed with C01942, building
                ' the assignment list that Insert_BD_Local receives.
                cpDetalle &= C27483 & idOTOriginal & C01942
                cpDetalle &= C27814 & idProducto & C01942
                cpDetalle &= C00149 & codReferencia & C01942
                cpDetalle &= C32037 & nombreProducto & C01942
                cpDetalle &= C39436 & precioSinIva & C01942
                cpDetalle &= C35948 & udsReq & C01942
                cpDetalle &= C23714 & preciConIva & C01942
                cpDetalle &= C23242 & impIvaAplicado & C01942
                cpDetalle &= C57027 & precioBase & C01942
                cpDetalle &= C14063 & udsOriginales & C01942
                cpDetalle &= C12815 & tipoLinea & C01942
                cpDetalle &= C55876 & idFila & C01942
                cpDetalle &= C54688 & idRum & C01942
                cpDetalle &= C46494 & indexDetalleStockNegativo & C01942
                ' Only the operation compared with C03488 adds two optional cells: the first when
                ' it is not DBNull and exceeds C00000, the second when it is not DBNull and
                ' differs from C53546.
                If (tipoOperacion = C03488) = (Not C00000) Then
                    If Not IsDBNull(d.Cells(C25300).Value) Then
                        If (d.Cells(C25300).Value > C00000 And Not IsNothing(d.Cells(C25300).Value)) Then
                            cpDetalle &= C59489 & d.Cells(C25300).Value & C01942
                        End If
                    End If
                    If Not IsDBNull(d.Cells(C08079).Value) Then
                        If (d.Cells(C08079).Value <> C53546 And Not IsNothing(d.Cells(C08079).Value)) Then
                            cpDetalle &= C36540 & d.Cells(C08079).Value & C01942
                        End If
                    End If

                End If
                ' The detail is inserted before any stock change, so a failure in the stock step
                ' leaves this detail already written.
                Dim idDetalle As Integer = cConexion.Insert_BD_Local(tipo, cpDetalle, "")
                If (permitirStockNegativo = (Not C00000)) Then
                    ' Lines of type C59640 are recorded but never change stock.
                    If (tipoLinea <> C59640) Then
                        Dim stockActual As Double = Principal.ObtenerStock(cConexion, idProducto)
                        ' New stock is the current stock minus the requested units, read just
                        ' before writing; negative requested units therefore raise stock.
                        cConexion.Update_BD_Local(C28836, C00881 & (stockActual - udsReq) & C01942, C03132 & idProducto)
                        ' A stock movement record is written only when Principal.controlStock
                        ' matches, on top of the stock update itself.
                        If Principal.controlStock = (Not C00000) Then
                            cpDetalle = CadenaVacia
                            cpDetalle &= C36754 & idProducto & C01942
                            cpDetalle &= C12903 & nombreProducto & C01942
                            cpDetalle &= C20309 & udsReq & C01942
                            cpDetalle &= C23707 & Date.Now.ToString(Principal.formatoFecha) & C01942
                            cpDetalle &= C12937 & idOTOriginal & C01942
                            cpDetalle &= C53127 & Principal.usuarioEmpleado.codigo & C01942
                            ' For the operation compared with C59334, negative units pick the
                            ' first fragment; every other case takes the second.
                            If (udsReq < C00000 And (tipoOperacion = C59334) = (Not C00000)) Then
                                cpDetalle &= C00191
                            Else
                                cpDetalle &= C00192
                            End If
                            cpDetalle &= C58754 & tipoOperacion & C01942
                            Dim idControlStockDetalle As Integer = cConexion.Insert_BD_Local(C06809, cpDetalle, "")

                        End If

                    End If

                End If
                ' The counter moves on only after the row is handled without an exception.
                indexDetalleStockNegativo += 1

            Catch ex As Exception
                ' Rethrowing ends the loop at the first failing row; rows already inserted stay in
                ' the database.
                Throw
            End Try

        Next

    End Sub
End Class
