' Maps source columns, listed in lbOrigen, onto product, client and service target fields, each
' shown as a button. When a target button gains focus it becomes the current target held in
' _extraButton and turns yellow. Choosing a list item then binds that column to the current target
' and stores it in the button's Tag. The item is removed from the list, the field's pair of status
' controls is shown, and focus moves to the next field in the same group. GetFirstTableName reads
' the OLE DB schema of the database under _databasePath to get a table name.
Imports System.Data.OleDb
Partial Public Class frmImportacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the name of the first row of the table schema, or an empty string when the
    ''' connection does not open, no table exists or any call throws, because the Catch swallows
    ''' every exception.
    ''' </summary>
    Private Function GetFirstTableName(ByVal fichero As String) As String
        Dim ReturnValue As String = ""
        Dim DatabasePath As String = " DBQ=" & _databasePath & "\"
        Dim oleDbConnection As New OleDbConnection(DatabasePath)
        Try
            oleDbConnection.Open()
            If oleDbConnection.State = ConnectionState.Open Then
                ' The restriction array is catalog, schema, table name and table type; filtering
                ' on "TABLE" leaves out views and system tables.
                Dim dt As DataTable = oleDbConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                ' Column 2 of the schema rowset is TABLE_NAME; if there are no rows, Rows(0)
                ' throws and the empty result is kept.
                ReturnValue = CStr(dt.Rows(0)(2))
            End If
        Catch E As Exception
        Finally
            ' Disposing in Finally closes the connection even when Open or the schema query
            ' throws.
            oleDbConnection.Dispose()
        End Try
        GetFirstTableName = ReturnValue
    End Function

    Private Sub AssignListItemToButton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbOrigen.SelectedIndexChanged
        ' Selections do nothing until some target button has had focus.
        If Not IsNothing(_extraButton) Then
            ' A target whose Tag is already set keeps its first column, and further selections are
            ' ignored while it stays current; if removing the item below raises this event again,
            ' this check makes that call do nothing.
            If _extraButton.Tag = Nothing Then
                ' For example, a button labelled "Nombre" with column "NOMBRE" selected becomes
                ' "Nombre con : NOMBRE".
                _extraButton.Text &= " con : " & lbOrigen.Text
                _extraButton.Tag = lbOrigen.Text
                ' lbOrigen.Text is read before this removal, because afterwards it would no longer
                ' hold the chosen column; removing the item means each column can be mapped only
                ' once.
                lbOrigen.Items.RemoveAt(lbOrigen.SelectedIndex)
                ' One mapped field is enough to show the import button.
                cmdImportar.Visible = True

                ' Each case shows the field's status pair and moves focus to the next field of its
                ' group. cmdProd_CBarras, cmd_Cliente_CP and cmdServ_Impuesto have no next field,
                ' so focus stays on them.
                Select Case _extraButton.Name
                    Case cmdProd_Nombre.Name
                        picOk_ProdNombre.Visible = True
                        picNo_ProdNombre.Visible = True
                        ' The Focus call fires LostFocus on this button and GotFocus on the next
                        ' one, which makes the next button the current target, so picking
                        ' successive list items fills the fields in order.
                        cmdProd_Precio.Focus()
                    Case cmdProd_Precio.Name
                        picOk_ProdPrecio.Visible = True
                        picNO_ProdPrecio.Visible = True
                        cmdProd_Impuesto.Focus()
                    Case cmdProd_Impuesto.Name
                        picOk_ProdImpuesto.Visible = True
                        picNO_ProdImpuesto.Visible = True
                        cmdProd_Coste.Focus()
                    Case cmdProd_Coste.Name
                        picOk_ProdCoste.Visible = True
                        picNO_ProdCoste.Visible = True
                        cmdProd_Stock.Focus()
                    Case cmdProd_Stock.Name
                        picOk_ProdStock.Visible = True
                        picNO_ProdStock.Visible = True
                        cmdProd_CBarras.Focus()
                    Case cmdProd_CBarras.Name
                        picOk_ProdCBarras.Visible = True
                        picNO_ProdCBarras.Visible = True
                    Case cmd_Cliente_Nombre.Name
                        picOK_Nombre.Visible = True
                        picNo_Nombre.Visible = True
                        cmd_Cliente_Comercial.Focus()
                    Case cmd_Cliente_Comercial.Name
                        picOK_Comercial.Visible = True
                        picNo_Comercial.Visible = True
                        cmd_Cliente_Cif.Focus()
                    Case cmd_Cliente_Cif.Name
                        picOK_Cif.Visible = True
                        picNo_Cif.Visible = True
                        cmd_Cliente_Telefono.Focus()
                    Case cmd_Cliente_Telefono.Name
                        picOK_Telefono.Visible = True
                        picNo_Telefono.Visible = True
                        cmd_Cliente_Movil.Focus()
                    Case cmd_Cliente_Movil.Name
                        picOK_Movil.Visible = True
                        picNo_Movil.Visible = True
                        cmd_Cliente_Email.Focus()
                    Case cmd_Cliente_Email.Name
                        picOK_Email.Visible = True
                        picNo_Email.Visible = True
                        cmd_Cliente_Direccion.Focus()
                    Case cmd_Cliente_Direccion.Name
                        picOK_Direccion.Visible = True
                        picNo_Direccion.Visible = True
                        cmd_Cliente_Poblacion.Focus()
                    Case cmd_Cliente_Poblacion.Name
                        picOK_Poblacion.Visible = True
                        picNo_Poblacion.Visible = True
                        cmd_Cliente_Provincia.Focus()
                    Case cmd_Cliente_Provincia.Name
                        picOK_Provincia.Visible = True
                        picNo_Provincia.Visible = True
                        cmd_Cliente_Pais.Focus()
                    Case cmd_Cliente_Pais.Name
                        picOK_Pais.Visible = True
                        picNo_Pais.Visible = True
                        cmd_Cliente_CP.Focus()
                    Case cmd_Cliente_CP.Name
                        picOK_CP.Visible = True
                        picNO_CP.Visible = True
                    ' The service fields use buttons rather than pictures as their status pair.
                    Case cmdServ_Codigo.Name
                        cmdOKServ_Codigo.Visible = True
                        cmdNOServ_Codigo.Visible = True
                        cmdServ_Descripcion.Focus()
                    Case cmdServ_Descripcion.Name
                        cmdOKServ_Descripcion.Visible = True
                        cmdNOServ_Descripcion.Visible = True
                        cmdServ_Precio.Focus()
                    Case cmdServ_Precio.Name
                        cmdOKServ_Precio.Visible = True
                        cmdNOServ_Precio.Visible = True
                        cmdServ_Impuesto.Focus()
                    Case cmdServ_Impuesto.Name
                        cmdOKServ_Impuesto.Visible = True
                        cmdNOServ_Impuesto.Visible = True
                End Select
            End If
        End If
    End Sub


    ''' <summary>
    ''' All target buttons share this handler; the button that gains focus becomes the target for
    ''' the next list selection.
    ''' </summary>
    Private Sub HighlightButtonOnEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProd_CBarras.GotFocus, cmdProd_Stock.GotFocus, cmdProd_Coste.GotFocus, cmdProd_Impuesto.GotFocus, cmdProd_Precio.GotFocus, cmdProd_Nombre.GotFocus, cmd_Cliente_Provincia.GotFocus, cmd_Cliente_Poblacion.GotFocus, cmd_Cliente_Direccion.GotFocus, cmd_Cliente_Email.GotFocus, cmd_Cliente_Movil.GotFocus, cmd_Cliente_Telefono.GotFocus, cmd_Cliente_Cif.GotFocus, cmd_Cliente_Comercial.GotFocus, cmd_Cliente_Nombre.GotFocus, cmd_Cliente_Pais.GotFocus, cmd_Cliente_CP.GotFocus, cmdServ_Codigo.GotFocus, cmdServ_Impuesto.GotFocus, cmdServ_Precio.GotFocus, cmdServ_Descripcion.GotFocus
        _extraButton = CType(sender, Button)
        _extraButton.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' _extraButton is not cleared here, so a button stays the current target after focus moves to
    ''' lbOrigen, which is how a click in the list maps to it.
    ''' </summary>
    Private Sub CopyBackColorToSender(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProd_CBarras.LostFocus, cmdProd_Stock.LostFocus, cmdProd_Coste.LostFocus, cmdProd_Impuesto.LostFocus, cmdProd_Precio.LostFocus, cmdProd_Nombre.LostFocus, cmd_Cliente_Provincia.LostFocus, cmd_Cliente_Poblacion.LostFocus, cmd_Cliente_Direccion.LostFocus, cmd_Cliente_Email.LostFocus, cmd_Cliente_Movil.LostFocus, cmd_Cliente_Telefono.LostFocus, cmd_Cliente_Cif.LostFocus, cmd_Cliente_Comercial.LostFocus, cmd_Cliente_Nombre.LostFocus, cmd_Cliente_Pais.LostFocus, cmd_Cliente_CP.LostFocus, cmdServ_Codigo.LostFocus, cmdServ_Impuesto.LostFocus, cmdServ_Precio.LostFocus, cmdServ_Descripcion.LostFocus
        ' sender is typed Object, so BackColor is set late-bound; cmdSalir's colour serves as the
        ' normal button colour.
        sender.BackColor = cmdSalir.BackColor
    End Sub

End Class
