' Imports records from the first table of an Access file, Clientes.mdb, in _databasePath into
' destination tables reached through the form's shared _connection: client records in one method,
' service records in the other. Each method first checks a count and, above 5000, asks whether to
' clear _targetTable, append after the existing rows, or cancel. It then loads every source row
' into memory, maps columns through names held in button Tags, and inserts one parameterized row
' per source row with consecutive IDs. Failures show one generic message. The services import also
' deletes blank rows and rows with id 0 afterwards.
Partial Public Class frmImportacion
    Inherits System.Windows.Forms.Form

    Private Sub ImportClients()
        ' Numbering starts at 1 unless the user chooses to append after the existing rows.
        Dim ID As Long = 1

        Dim SQL As String
        Dim CMD As OleDb.OleDbCommand

        ' The dialog appears only above 5000; at 5000 or fewer the import runs straight away and
        ' ID stays 1.
        Dim Cuantos_Clientes_Hay As Long = GetLongValue()
        If Cuantos_Clientes_Hay > 5000 Then
            ' Yes empties _targetTable, so numbering restarts at 1. No keeps the rows and
            ' continues after GetRecordCount, so 200 existing rows make the first new ID 201. Any
            ' other result leaves without importing.
            Dim Av As New frmAvisoInfoDestino(_targetTable, Cuantos_Clientes_Hay)
            Dim Rp As DialogResult = Av.ShowDialog

            If Rp = Windows.Forms.DialogResult.Yes Then
                CMD = New OleDb.OleDbCommand("delete * from " & _targetTable, _connection)
                CMD.ExecuteNonQuery
                CMD.Dispose()
            ElseIf Rp = Windows.Forms.DialogResult.No Then
                ID = GetRecordCount() + 1
            Else
                Exit Sub
            End If
        End If
        ' The source is opened with the Jet 4.0 provider on its own connection. Inserts go through
        ' _connection, so reading and writing use separate databases.
        SQL = "Provider=jet.OLEDB.4.0;Data Source=" & _databasePath & "\Clientes.mdb"
        Dim cn_Clientesmdb As New OleDb.OleDbConnection(SQL)
        Try
            cn_Clientesmdb.Open()
            If cn_Clientesmdb.State = ConnectionState.Open Then
                frProgreso.Visible = True
                ' The import button is not shown again anywhere in this method, even after a
                ' failure.
                cmdImportar.Visible = False

                ' Each button's Tag holds the source column name chosen for that destination
                ' field, and GetFieldText reads it from each row.
                Dim Campo_Nombre As String = cmd_Cliente_Nombre.Tag
                Dim Campo_Comercial As String = cmd_Cliente_Comercial.Tag
                Dim Campo_Telefono As String = cmd_Cliente_Telefono.Tag
                Dim Campo_Email As String = cmd_Cliente_Email.Tag
                Dim Campo_Direccion As String = cmd_Cliente_Direccion.Tag
                Dim Campo_Poblacion As String = cmd_Cliente_Poblacion.Tag
                Dim Campo_Provincia As String = cmd_Cliente_Provincia.Tag
                Dim Campo_Movil As String = cmd_Cliente_Movil.Tag
                Dim Campo_NIF As String = cmd_Cliente_Cif.Tag
                Dim Campo_Pais As String = cmd_Cliente_Pais.Tag
                Dim Campo_CP As String = cmd_Cliente_CP.Tag

                ' Only the table returned by GetFirstTableName is read; any other tables in the
                ' file are ignored.
                Dim Tabla_Origen As String = GetFirstTableName(_databasePath)

                Dim CMD_Access As New OleDb.OleDbCommand("SELECT * from " & Tabla_Origen & ";", cn_Clientesmdb)
                Dim D_Origen As New DataTable
                Dim DA_Origen As New OleDb.OleDbDataAdapter(CMD_Access)
                ' Fill loads the whole source table before any insert starts, so all rows are held
                ' in memory during the loop.
                DA_Origen.Fill(D_Origen)
                For Each DR As DataRow In D_Origen.Rows
                    Dim Act_Nombre As String = GetFieldText(DR, Campo_Nombre, 0, False)
                    Dim Act_Comercial As String = GetFieldText(DR, Campo_Comercial, 0, False)
                    Dim Act_Telefono As String = GetFieldText(DR, Campo_Telefono, 0, False)
                    Dim Act_Email As String = GetFieldText(DR, Campo_Email, 0, False)
                    Dim Act_Direccion As String = GetFieldText(DR, Campo_Direccion, 0, False)
                    Dim Act_Poblacion As String = GetFieldText(DR, Campo_Poblacion, 0, False)
                    Dim Act_Provincia As String = GetFieldText(DR, Campo_Provincia, 0, False)
                    Dim Act_Movil As String = GetFieldText(DR, Campo_Movil, 0, False)
                    Dim Act_Nif As String = GetFieldText(DR, Campo_NIF, 0, False)
                    Dim Act_Pais As String = GetFieldText(DR, Campo_Pais, 0, False)
                    Dim Act_CP As String = GetFieldText(DR, Campo_CP, 0, False)

                    ' OleDb binds "?" placeholders by position, so the AddWithValue calls must
                    ' follow this column list exactly. Here nif comes before telefono, which
                    ' differs from the order the values were read.
                    SQL = "insert into BaseDatos (id, nombre, comercial, nif, telefono, movil, email, direccion1, poblacion, provincia, cp, pais) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

                    CMD = New OleDb.OleDbCommand(SQL, _connection)
                    CMD.Parameters.AddWithValue("?", ID)
                    ' If(x, "") stores an empty string instead of Nothing when a mapped field
                    ' yields no value.
                    CMD.Parameters.AddWithValue("?", If(Act_Nombre, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Comercial, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Nif, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Telefono, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Movil, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Email, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Direccion, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Poblacion, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Provincia, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_CP, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Pais, ""))
                    CMD.ExecuteNonQuery()
                    CMD.Dispose()

                    ' The bar moves once per ten rows, whenever ID reaches a multiple of 10.
                    ' Starting from 1, the first step comes after the ninth insert. At Maximum it
                    ' wraps to 0, so it shows activity rather than a percentage.
                    ID += 1
                    If ID Mod 10 = 0 Then
                        If progreso.Value = progreso.Maximum Then
                            progreso.Value = 0
                        Else
                            progreso.Value += 1
                        End If
                    End If
                Next
                ' These objects are disposed only on the success path; on an exception, Finally
                ' disposes only the connection.
                D_Origen.Dispose()
                DA_Origen.Dispose()
                CMD_Access.Dispose()

                frProgreso.Visible = False
                lblImportacionFinalizada.Visible = True

            End If
        Catch ex As Exception
            ' No transaction wraps the inserts, so rows written before a failure stay in the
            ' destination.
            MsgBox("No es posible importar los datos. " & vbCrLf & "Pulse F1 para solicitar ayuda.", MsgBoxStyle.Exclamation, Titulo_Aviso)
        Finally
            cn_Clientesmdb.Dispose()
        End Try
    End Sub

    Private Sub ImportServices()
        Dim ID As Long = 1

        Dim SQL As String
        Dim CMD As OleDb.OleDbCommand

        ' Same three-way choice as the client import: clear, append after GetRecordCount, or
        ' cancel.
        Dim Cuantos_Servicios_Hay As Long = GetLongValue()
        If Cuantos_Servicios_Hay > 5000 Then
            Dim Av As New frmAvisoInfoDestino(_targetTable, Cuantos_Servicios_Hay)
            Dim Rp As DialogResult = Av.ShowDialog

            If Rp = Windows.Forms.DialogResult.Yes Then
                CMD = New OleDb.OleDbCommand("delete * from " & _targetTable, _connection)
                Dim R As Integer = CMD.ExecuteNonQuery
                CMD.Dispose()
            ElseIf Rp = Windows.Forms.DialogResult.No Then
                ID = GetRecordCount() + 1
            Else
                Exit Sub
            End If
        End If

        ' Services are read from the same Clientes.mdb file and its first table.
        SQL = "Provider=jet.OLEDB.4.0;Data Source=" & _databasePath & "\Clientes.mdb"
        Dim cn_Serviciosmdb As New OleDb.OleDbConnection(SQL)
        Try
            cn_Serviciosmdb.Open()
            If cn_Serviciosmdb.State = ConnectionState.Open Then
                frProgreso.Visible = True
                cmdImportar.Visible = False

                Dim Campo_Codigo As String = cmdServ_Codigo.Tag
                Dim Campo_Descripcion As String = cmdServ_Descripcion.Tag
                Dim Campo_Precio As String = cmdServ_Precio.Tag
                Dim Campo_Impuesto As String = cmdServ_Impuesto.Tag

                Dim Tabla_Origen As String = GetFirstTableName(_databasePath)
                Dim CMD_Access As New OleDb.OleDbCommand("SELECT * from " & Tabla_Origen & ";", cn_Serviciosmdb)

                Dim D_Origen As New DataTable
                Dim DA_Origen As New OleDb.OleDbDataAdapter(CMD_Access)
                DA_Origen.Fill(D_Origen)
                For Each DR As DataRow In D_Origen.Rows
                    Dim Act_Descripcion As String = GetFieldText(DR, Campo_Descripcion, 0, False)
                    ' Price and tax are converted to Double on assignment. A value that cannot
                    ' convert raises an exception, which stops the loop at that row and reaches
                    ' the Catch.
                    Dim Act_Precio As Double = GetFieldText(DR, Campo_Precio, 0, False)
                    Dim Act_Impuesto As Double = GetFieldText(DR, Campo_Impuesto, 0, False)
                    Dim Act_Codigo As String = GetFieldText(DR, Campo_Codigo, 0, False)

                    ' Placeholder order is id, descripcion, codigo, precio, impuesto, so codigo is
                    ' bound third even though it was read last.
                    SQL = "insert into articulos_servicios (id, descripcion, codigo, precio, impuesto) values (?, ?, ?, ?, ?)"

                    CMD = New OleDb.OleDbCommand(SQL, _connection)
                    CMD.Parameters.AddWithValue("?", ID)
                    CMD.Parameters.AddWithValue("?", If(Act_Descripcion, ""))
                    CMD.Parameters.AddWithValue("?", If(Act_Codigo, ""))
                    CMD.Parameters.AddWithValue("?", Act_Precio)
                    CMD.Parameters.AddWithValue("?", Act_Impuesto)
                    CMD.ExecuteNonQuery()
                    CMD.Dispose()

                    ID += 1
                    If ID Mod 10 = 0 Then
                        If progreso.Value = progreso.Maximum Then
                            progreso.Value = 0
                        Else
                            progreso.Value += 1
                        End If
                    End If
                Next
                D_Origen.Dispose()
                DA_Origen.Dispose()
                CMD_Access.Dispose()

                ' Targets rows whose Codigo and Descripcion are both empty strings, which the
                ' If(..., "") fallbacks produce when neither mapped field yields a value. The loop
                ' below issues a per-id delete for each row the reader returns.
                SQL = "delete * from Articulos_Servicios where Codigo='' and Descripcion=''"
                CMD = New OleDb.OleDbCommand(SQL, _connection)
                Dim DR_Servicios As OleDb.OleDbDataReader = CMD.ExecuteReader
                While DR_Servicios.Read
                    Dim CMD2 As New OleDb.OleDbCommand("delete from Articulos_Servicios where id=" & DR_Servicios("id") & ";", _connection)
                    CMD2.ExecuteNonQuery()
                    CMD2.Dispose()
                End While
                DR_Servicios.Close()
                CMD.Dispose()

                ' MIN returns NULL on an empty table, which is why the IsDBNull test comes first.
                ' AndAlso skips comparing DBNull with 0. For ids 0, 1, 2 the minimum is 0, so rows
                ' with id 0 are deleted.
                SQL = "select min(id) as id from Articulos_Servicios"
                CMD = New OleDb.OleDbCommand(SQL, _connection)
                DR_Servicios = CMD.ExecuteReader
                If DR_Servicios.Read Then
                    If Not IsDBNull(DR_Servicios("id")) AndAlso DR_Servicios("id") = 0 Then
                        CMD.Dispose()
                        CMD = New OleDb.OleDbCommand("delete * from Articulos_Servicios where id=0;", _connection)
                        Dim R As Integer = CMD.ExecuteNonQuery
                        CMD.Dispose()
                    End If
                End If
                DR_Servicios.Close()
                CMD.Dispose()

                ' The finished label appears only after both cleanup steps have completed without
                ' an exception.
                frProgreso.Visible = False
                lblImportacionFinalizada.Visible = True
            End If
        Catch ex As Exception
            MsgBox("No es posible importar los datos. " & vbCrLf & "Pulse F1 para solicitar ayuda.", MsgBoxStyle.Exclamation, Titulo_Aviso)
        Finally
            ' The source connection is disposed whether or not Open succeeded.
            cn_Serviciosmdb.Dispose()
        End Try
    End Sub
End Class
