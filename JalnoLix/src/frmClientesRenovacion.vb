''' <summary>
''' A form for the clientes_renovacion table: it lists the rows in a grid, shows summary counts,
''' deletes a row through the Borrar column, edits its email, and narrows the list to one client
''' chosen in a search dialog. The field idRegistro is the shared state. A grid click or the search
''' dialog sets it, cargarGrid uses it as a filter, and the delete and update use it as their
''' target. Every change calls cargarGrid again so the grid and the totals match the table.
''' </summary>
Public Class frmClientesRenovacion

    Dim cBD As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1

    ''' <summary>
    ''' A value of -1 means no client is selected. Any value above zero both filters the grid and
    ''' marks the row to update or delete.
    ''' </summary>
    Private idRegistro As Long = -1

    Dim colorFormulario As Redimensionar.Colorear


    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)


        cBD = _bd
        ut = _ut


        '-- Esta llamada es exigida por el diseñador.
        InitializeComponent()


        '***************************************************
        ' Inicializamos el redimensionador del formulario
        '***************************************************
        Dim redimensionador As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        ' Scales the form from its design size to the working area of the primary screen.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Colorear formulario
        colorFormulario = New Redimensionar.Colorear(cBD.conexion, ut.disco_num, ut.proc)
        ' Needs cBD and ut, which the constructor assigns before this line.
        colorFormulario.ColorearFormulario(Me)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    Private Sub frmClientesRenovacion_Load(sender As Object, e As EventArgs) Handles Me.Load
        cargarGrid()
    End Sub

    Private Sub cargarGrid()
        Dim sql As String = "select cliente, enviados, email, codCli from clientes_renovacion"

        ' The filter applies only to positive ids, so resetting to -1 brings back the full list.
        ' After an email update the reload shows only the selected client.
        If idRegistro > 0 Then
            sql = sql & " where codCli=" & idRegistro
        End If

        Dim datos As DataTable
        datos = cBD.ConsultaBD_DataTable(sql)
        Me.gridRegistros.DataSource = datos

        ' This count follows the possibly filtered grid. lblTotal1 below always counts the whole
        ' table.
        lblTotal.Text = "Total de Registros: " & Me.gridRegistros.Rows.Count

        '-------------------------------------------------------------------
        '--- Totales
        '-------------------------------------------------------------------
        sql = "select count(*) as Total from clientes_renovacion"
        Dim dr As OleDb.OleDbDataReader = cBD.ConsultaBD(sql)
        If dr.Read Then
            Me.lblTotal1.Text = "Total Clientes: " & dr("Total")
        End If
        dr.Close()

        ' IIF turns NULL into 0, so rows with no sends do not affect the sum.
        sql = "select sum(iif(enviados is NULL,0,enviados)) as Total from clientes_renovacion"
        dr = cBD.ConsultaBD(sql)
        If dr.Read Then
            Me.lblTotal2.Text = "Envíos realizados: " & dr("Total")
        End If
        dr.Close()

        sql = "select count(*) as Total from clientes_renovacion where enviados is NULL"
        dr = cBD.ConsultaBD(sql)
        If dr.Read Then
            Me.lblTotal3.Text = "Sin envíos: " & dr("Total")
        End If
        dr.Close()

        ' NULL rows fail this comparison, so they appear only under "Sin envíos" and are not
        ' counted twice here.
        sql = "select count(*) as Total from clientes_renovacion where enviados  <=0"
        dr = cBD.ConsultaBD(sql)
        If dr.Read Then
            Me.lblTotal4.Text = "No enviados: " & dr("Total")
        End If
        dr.Close()


    End Sub

    Private Sub gridRegistros_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridRegistros.CellClick
        Dim k As Integer = e.RowIndex

        If k > -1 Then
            ' The row is selected before the column is checked, so a click on Borrar also loads
            ' the client's fields.
            idRegistro = Me.gridRegistros.Rows(k).Cells("codCliente").Value
            lblNomCliente.Text = Me.gridRegistros.Rows(k).Cells("Cliente").Value
            txtEmail.Text = Me.gridRegistros.Rows(k).Cells("Email").Value

            If Me.gridRegistros.Columns("Borrar").Index = e.ColumnIndex Then
                Dim liResp As Integer = cBD.Delete_BD_Local("clientes_renovacion", "codCli=" & idRegistro)
                ' A nonzero result counts as success. The selection is then cleared so the reload
                ' shows the whole table.
                If liResp <> 0 Then
                    idRegistro = -1
                    cargarGrid()
                End If
            End If
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If idRegistro > 0 Then
            If chequearEmail(txtEmail.Text) = True Then
                ' Single quotes are doubled so the email stays inside the SQL string literal.
                Dim liResp As Integer = cBD.Update_BD_Local("clientes_renovacion", "email='" & txtEmail.Text.Replace("'", "''") & "'", "codCli=" & idRegistro)
                If liResp <> 0 Then
                    Dim salida As MsgBoxResult
                    salida = MsgBox("Datos actualizados.")
                    cargarGrid()
                End If
            End If
        End If

    End Sub

    Private Function chequearEmail(dirMail As String) As Boolean
        Dim resul As Boolean = False

        If dirMail.Length > 0 Then
            If dirMail.Contains("@") Then
                Dim usuarioMail As String = Split(dirMail, "@")(0)
                Dim dominio As String = Split(dirMail, "@")(1)

                If usuarioMail.Length > 0 And dominio.Length > 0 Then
                    If dominio.Contains(".") Then
                        Dim dominio2 As String = Split(dominio, ".")(0)
                        Dim tld As String = Split(dominio, ".")(1)

                        If dominio2.Length > 0 And tld.Length > 0 Then
                            resul = True
                        End If
                    End If
                End If
            End If
        End If

        If resul = False Then
            Dim salida As MsgBoxResult
            salida = MsgBox("La dirección de correo electrónico es incorrecta.", MsgBoxStyle.Information, "Dirección de mail incorrecta")
        End If

        Return resul
    End Function

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim ventana As New frmBuscarClientes(cBD, ut)

        ' Only an OK result replaces the selection. The chosen code then becomes the grid filter.
        If ventana.ShowDialog = DialogResult.OK Then
            Me.idRegistro = ventana.codigoSeleccionado
            Me.cargarGrid()
        End If

    End Sub

End Class
