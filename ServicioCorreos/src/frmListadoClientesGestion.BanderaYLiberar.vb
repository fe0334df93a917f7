' Shows a logo in Bandera by querying Aplicaciones for the current client and store, then loading
' the first row's Logo file from the Imagenes folder under the startup path. Dispose frees the
' designer components before the base form cleans up.
Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private Sub LoadFlagImage()
        On Error Resume Next
        ' Hiding the flag first keeps it hidden when no row, no file or a failed load follows.
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim strSQL As String = "SELECT * FROM Aplicaciones"

        ' The store filter is added only when a client is set; with idCliente -1 the first logo of
        ' all applications is used.
        If _database.idCliente > -1 Then
            strSQL &= " WHERE idCliente = " & _database.idCliente
            If _database.tienda > -1 Then
                strSQL &= " AND idTiendaVirtual = " & _database.tienda
            End If
        End If

        Dim rs As DataTableReader
        rs = _database.ConsultaBD_DataTableReader(strSQL)

        If rs.Read Then
            If System.IO.File.Exists(Application.StartupPath & "\Imagenes\" & rs("Logo")) Then

                Bandera.Load(Application.StartupPath & "\Imagenes\" & rs("Logo"))
                Bandera.Visible = Bandera.Image IsNot Nothing

            End If
        End If

        On Error GoTo 0
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
