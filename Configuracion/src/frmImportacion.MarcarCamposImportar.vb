' Runs the field-mapping step of the import form and the import that follows. Each target-field
' button shares one click handler. It shows that field's OK indicator and hides its NO indicator.
' If the button already holds a source column, the column goes back to lbOrigen. _targetTable
' picks which button gets focus when the form is activated and which import routine cmdImportar
' runs. The count helpers query _targetTable over the shared _connection, and GetFieldText turns a
' mapping string into the value read from a DataRow.
Imports System.Data.OleDb

Partial Public Class frmImportacion
    Inherits Form

    ''' <summary>
    ''' The sender is stored in the form-level _extraButton, so the code after the Select works on
    ''' whichever button was clicked.
    ''' </summary>
    Private Sub HandleStatusButtonClick(sender As Object, e As EventArgs) Handles cmdProd_CBarras.Click, cmdProd_Stock.Click, cmdProd_Coste.Click, cmdProd_Impuesto.Click, cmdProd_Precio.Click, cmdProd_Nombre.Click, cmd_Cliente_Provincia.Click, cmd_Cliente_Poblacion.Click, cmd_Cliente_Direccion.Click, cmd_Cliente_Email.Click, cmd_Cliente_Movil.Click, cmd_Cliente_Telefono.Click, cmd_Cliente_Cif.Click, cmd_Cliente_Comercial.Click, cmd_Cliente_Nombre.Click, cmd_Cliente_Pais.Click, cmd_Cliente_CP.Click, cmdServ_Codigo.Click, cmdServ_Impuesto.Click, cmdServ_Precio.Click, cmdServ_Descripcion.Click
        _extraButton = sender
        ' Cases match on the control's Name, so each button hits only its own indicator pair, and
        ' an unlisted sender changes no indicator.
        Select Case _extraButton.Name
            Case cmdProd_Nombre.Name
                picOk_ProdNombre.Visible = True
                picNo_ProdNombre.Visible = False
            Case cmdProd_Precio.Name
                picOk_ProdPrecio.Visible = True
                picNO_ProdPrecio.Visible = False
            Case cmdProd_Impuesto.Name
                picOk_ProdImpuesto.Visible = True
                picNO_ProdImpuesto.Visible = False
            Case cmdProd_Coste.Name
                picOk_ProdCoste.Visible = True
                picNO_ProdCoste.Visible = False
            Case cmdProd_Stock.Name
                picOk_ProdStock.Visible = True
                picNO_ProdStock.Visible = False
            Case cmdProd_CBarras.Name
                picOk_ProdCBarras.Visible = True
                picNO_ProdCBarras.Visible = False
            Case cmd_Cliente_Nombre.Name
                picOK_Nombre.Visible = True
                picNo_Nombre.Visible = False
            Case cmd_Cliente_Comercial.Name
                picOK_Comercial.Visible = True
                picNo_Comercial.Visible = False
            Case cmd_Cliente_Cif.Name
                picOK_Cif.Visible = True
                picNo_Cif.Visible = False
            Case cmd_Cliente_Telefono.Name
                picOK_Telefono.Visible = True
                picNo_Telefono.Visible = False
            Case cmd_Cliente_Movil.Name
                picOK_Movil.Visible = True
                picNo_Movil.Visible = False
            Case cmd_Cliente_Email.Name
                picOK_Email.Visible = True
                picNo_Email.Visible = False
            Case cmd_Cliente_Direccion.Name
                picOK_Direccion.Visible = True
                picNo_Direccion.Visible = False
            Case cmd_Cliente_Poblacion.Name
                picOK_Poblacion.Visible = True
                picNo_Poblacion.Visible = False
            Case cmd_Cliente_Provincia.Name
                picOK_Provincia.Visible = True
                picNo_Provincia.Visible = False
            Case cmd_Cliente_Pais.Name
                picOK_Pais.Visible = True
                picNo_Pais.Visible = False
            Case cmd_Cliente_CP.Name
                picOK_CP.Visible = True
                picNO_CP.Visible = False
            Case cmdServ_Codigo.Name
                cmdOKServ_Codigo.Visible = True
                cmdNOServ_Codigo.Visible = False
            Case cmdServ_Descripcion.Name
                cmdOKServ_Descripcion.Visible = True
                cmdNOServ_Descripcion.Visible = False
            Case cmdServ_Precio.Name
                cmdOKServ_Precio.Visible = True
                cmdNOServ_Precio.Visible = False
            Case cmdServ_Impuesto.Name
                cmdOKServ_Impuesto.Visible = True
                cmdNOServ_Impuesto.Visible = False
        End Select
        ' A mapped button holds its source column in Tag. The column goes back to lbOrigen so it
        ' can be mapped again, and the " con : column" suffix is removed from the caption.
        If IsNothing(_extraButton.Tag) = False AndAlso _extraButton.Tag.ToString() <> "" Then
            Dim index As Integer
            index = lbOrigen.Items.Add(_extraButton.Tag)
            ' Clearing Tag to an empty string means a second click on the same button skips this
            ' block, so the column is not added to lbOrigen twice.
            _extraButton.Tag = ""
            ' Keeps only the text before the separator, for example "Nombre con : NOMBRE" becomes
            ' "Nombre".
            _extraButton.Text = _extraButton.Text.Substring(0, _extraButton.Text.IndexOf(" con : "))
        End If
    End Sub


    ''' <summary>
    ''' Activated fires each time the form regains activation, so focus is reset to the first button
    ''' of the active group every time.
    ''' </summary>
    Private Sub FocusTargetControl(sender As Object, e As EventArgs) Handles Me.Activated
        Select Case _targetTable
            Case "Facturas"
                cmdProd_Nombre.Focus()
            Case "Clientes"
                cmd_Cliente_Nombre.Focus()
            Case Else
                cmdServ_Codigo.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' "Facturas" and "Clientes" have their own routines, and any other table name falls through to
    ''' ImportServices.
    ''' </summary>
    Private Sub DispatchAction(sender As Object, e As EventArgs) Handles cmdImportar.Click
        Select Case _targetTable
            Case "Facturas"
                RunImport()
            Case "Clientes"
                ImportClients()
            Case Else
                ImportServices()
        End Select
    End Sub

    ''' <summary>
    ''' Counts the rows of _targetTable by adding the table name into the SQL text. It returns 0
    ''' when the reader yields no row.
    ''' </summary>
    Private Function GetRecordCount() As Long
        Dim Salida As Long = 0
        Dim sql As OleDbCommand = New OleDbCommand("Select count(*) as Regs  from " & _targetTable, _connection)
        Dim rsProd As OleDbDataReader = sql.ExecuteReader
        ' The first column of the reader is converted implicitly to Long.
        If rsProd.Read Then Salida = rsProd(0)
        rsProd.Close()
        sql.Dispose()
        Return Salida
    End Function
    ''' <summary>
    ''' Runs the same count query as GetRecordCount and returns the same value.
    ''' </summary>
    Private Function GetLongValue() As Long
        Dim Salida As Long = 0
        Dim sql As OleDbCommand = New OleDbCommand("Select count(*) as Regs  from " & _targetTable, _connection)
        Dim rsProd As OleDbDataReader = sql.ExecuteReader
        If rsProd.Read Then Salida = rsProd(0)
        rsProd.Close()
        sql.Dispose()
        Return Salida
    End Function

    ''' <summary>
    ''' Valor is a mapping string. If it is empty the result is "". If it holds "A;B", columns A and
    ''' B are read and joined with one space, and only the first two parts are used. Otherwise the
    ''' single column named by Valor is read. DBNull reads as empty, so A="Calle" with B null gives
    ''' "Calle ".
    ''' </summary>
    Private Function GetFieldText(ByVal rs As DataRow, ByVal Valor As String, ByVal Longitud As Integer, ByVal EliminarAcentos As Boolean) As String
        Dim Salida As String
        If Len(Valor) > 0 Then
            If InStr(Valor, ";") > 0 Then
                Dim Pos As String = Split(Valor, ";")(0)
                Salida = IIf(IsDBNull(rs(Pos)), "", rs(Pos))
                Pos = Split(Valor, ";")(1)
                Salida = Salida & " " & IIf(IsDBNull(rs(Pos)), "", rs(Pos))
            Else
                Salida = IIf(IsDBNull(rs(Valor)), "", rs(Valor))
            End If
        Else
            Salida = ""
        End If
        ' In text mode, acute accents and apostrophes become spaces and the result is cut to
        ' Longitud, so "O'Brien" with Longitud 3 gives "O B".
        If EliminarAcentos = True Then
            Salida = Replace(Salida, "´", " ")
            Salida = Replace(Salida, "'", " ")
            If Len(Salida) > Longitud Then
                Salida = Salida.Substring(0, Longitud)
            End If
        Else
            ' In numeric mode Longitud is ignored, and any non-numeric text, including "", is
            ' replaced by "0".
            If IsNumeric(Salida) = False Then Salida = "0"
        End If
        Return Salida
    End Function
End Class
