' On load, the form reads the column headers of the first worksheet of the Excel workbook at
' _databasePath into lbOrigen. It then shows only the panel for _targetTable (clients, products or
' services), focuses that panel's first button, and stacks Panel3 and Panel2 under Panel1. Headers
' are read before the layout is set. If the read fails, the user sees a message and the form
' closes.
Imports System.Data
Imports System.Data.OleDb
Imports ConexionBD.cConexion


Partial Public Class frmImportacion
    Inherits System.Windows.Forms.Form

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmImportacion_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Leemos las cabeceras del archivo de Excel
        LeerCabecerasExcel()

        'Carga Formulario
        ColocarFormulario()

        ' Each panel sits 5 pixels below the panels above it. For example, with Panel1.Height 100
        ' and Panel3.Height 40, Panel3.Top becomes 105 and Panel2.Top becomes 145.
        Panel3.Top = Panel1.Height + 5
        Panel2.Top = Panel1.Height + Panel3.Height + 5
    End Sub

    Private Sub ColocarFormulario()
        'Panel donde ponemos los productos.
        Me.frProductos.BackColor = Me.Panel5.BackColor
        Me.frProductos.Width = Me.Panel5.Width
        Me.frProductos.Left = 2
        Me.frClientes.BackColor = Me.Panel5.BackColor
        Me.frClientes.Left = 2
        ' frClientes takes only frProductos' size, but frServicios also takes its location, so it
        ' lies exactly over the products panel.
        Me.frClientes.Size = Me.frProductos.Size
        Me.frServicios.BackColor = Me.Panel5.BackColor
        Me.frServicios.Location = Me.frProductos.Location
        Me.frServicios.Size = Me.frProductos.Size
        ' If _targetTable matches none of the three cases, the panels keep their designer
        ' visibility and focus.
        Select Case _targetTable
            Case iClientes
                Me.frProductos.Visible = False
                Me.frClientes.Visible = True
                Me.ActiveControl = Me.cmd_Cliente_Nombre
                Me.frServicios.Visible = False
            Case iProductos
                Me.frProductos.Visible = True
                Me.frClientes.Visible = False
                Me.ActiveControl = Me.cmdProd_Nombre
                Me.frServicios.Visible = False
            Case iServicios
                Me.frProductos.Visible = False
                Me.frClientes.Visible = False
                Me.frServicios.Visible = True
                Me.ActiveControl = Me.cmdServ_Codigo
        End Select
    End Sub

    Private Sub LeerCabecerasExcel()
        Dim Conx_String As String
        ' The ACE provider is opened with Excel 12.0 properties. By default, the provider treats
        ' the sheet's first row as column names.
        Conx_String = "provider=Microsoft.ACE.OLEDB.12.0;" & _
                        "Data Source=" & _databasePath & _
                        ";Extended Properties=Excel 12.0"
        Dim Conx As New System.Data.OleDb.OleDbConnection(Conx_String)
        Dim Str As String

        Try
            Conx.Open()
            If Conx.State = System.Data.ConnectionState.Open Then
                Str = GetFirstTableName(_databasePath)
                ' Doubling "]" keeps a sheet name that contains a bracket inside the quoted
                ' identifier. The appended "$" addresses the worksheet.
                Dim Comando As New OleDbCommand("SELECT * FROM [" & Str.Replace("]", "]]") & "$] ", Conx)
                Dim dt As New DataTable
                Dim dtAdap As New OleDbDataAdapter(Comando)
                Dim filas As Integer
                filas = dtAdap.Fill(dt) ' Rellenamos el DataTable
                ' Only the column names of the filled table are used; the data rows are not read.
                For Each DC As DataColumn In dt.Columns
                    lbOrigen.Items.Add(DC.ColumnName)
                Next

                dt.Dispose()
                dtAdap.Dispose()
                Comando.Dispose()
            End If
        Catch ex As Exception
            MsgBox("Ha ocurrido el siguiente error: " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Me.Close()
        Finally
            ' The connection is disposed whether Open succeeded, the query failed or no sheet was
            ' found.
            Conx.Dispose()
        End Try
    End Sub

End Class
