' Copies one sale document's lines from a query into the local database and, for documents whose
' type is not "F", lowers stock and may record a ticket entry. DatosDocumento inserts one local
' record per line. For matching lines it reads stock through ObtenerStock and writes back a
' reduced value. The loop reads the shared verTicket and usuarioActivo fields, so callers set them
' first; usuarioActivo is read only when verTicket is true.
Partial Public Module Principal

    ''' <summary>
    ''' When true, each line whose stock is lowered also gets a second local insert that carries the
    ''' active user's code.
    ''' </summary>
    Friend verTicket As Boolean
    Friend usuarioActivo As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Returns True unless a step throws; inserts and stock updates made before a failure stay in
    ''' place, because nothing here undoes them.
    ''' </summary>
    Private Function DatosDocumento(tipoFactura As String, con As ConexionBD.ConexionBD, idCabecera As Long, idLinea As Long, fechaVenta As Date) As Boolean

        Dim resultado As Boolean
        Dim tabla As String = ""
        Dim campoDocumento As String = ""
        Dim campoFecha As String = ""
        resultado = VERDADERO

        If tipoFactura = "F" Then
            tabla = ""
            campoDocumento = ""
            campoFecha = ""
        End If

        Try

            Dim DtrLineas As DataTableReader
            Dim cadState As String = "" & tabla & "" & idCabecera

            ' The store filter is added only after a client filter, so tienda is ignored while
            ' idCliente is zero or less.
            If con.idCliente > 0 Then
                cadState = cadState & "" & con.idCliente
                If con.tienda > 0 Then
                    cadState = cadState & "" & con.tienda
                End If
            End If

            DtrLineas = con.ConsultaBD_DataTableReader(cadState)

            While DtrLineas.Read()
                Dim texto As String = "" & idLinea & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & "" & DtrLineas("") & ""
                texto = texto & campoDocumento & "" & idCabecera & ""
                ' The sale date is written with formatoFecha, while the ticket entry below uses
                ' today's short date.
                texto = texto & campoFecha & "" & fechaVenta.ToString(formatoFecha) & ""

                con.Insert_BD_Local("", texto, "")

                If tipoFactura <> "F" Then
                    If DtrLineas("") = "" Then
                        ' Stock is read, reduced in memory, then stored: stock 10 and a line value
                        ' of 3 store 7.
                        Dim stock As Double = ObtenerStock(con, CLng(DtrLineas("")))
                        con.Update_BD_Local("", "" & (stock - DtrLineas("")) & "", "" & DtrLineas(""))

                        If verTicket = VERDADERO Then
                            texto = ""
                            texto = texto & "" & DtrLineas("") & ""
                            texto = texto & "" & DtrLineas("") & ""
                            texto = texto & "" & DtrLineas("") & ""
                            texto = texto & "" & Date.Now.ToShortDateString() & ""
                            texto = texto & "" & idLinea & ""
                            texto = texto & "" & usuarioActivo.codigo & ""
                            texto += ""
                            texto += ""
                            Dim insertado As Integer = con.Insert_BD_Local("", texto, "")
                        End If
                    End If
                End If
            End While

        Catch ex As Exception
            resultado = False

        End Try
        DatosDocumento = resultado
    End Function

End Module
