' A Windows form that lists deleted delivery notes within a chosen date range and lets the user
' restore one of them. CargarDatos reads the deleted-notes table between the two date pickers. It
' drops any note number that already exists in the live table, checking through existeAlbaran, and
' fills the grid and the totals. Clicking the restore cell asks for confirmation and then calls
' GuardarAlbaran and GuardarPedido in that order. Only when both report success does it update the
' deleted-notes table and reload the list. A single form instance is shared through the Instance
' property.
Imports ConexionBD
Imports System.Data.SqlClient
Imports Utilidades
Public Class frmAlbaranesBorrados
    ''' <summary>
    ''' Backing field for Instance; it is reused until the form is disposed.
    ''' </summary>
    Private Shared miInstance As frmAlbaranesBorrados
    ''' <summary>
    ''' Set only in the constructor, from substrings found in the connection string.
    ''' </summary>
    Dim actualizacionMySQL As Boolean = False
    Private util As Utilidades1

    Dim BD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Used by GuardarPedido to format the order date it writes.
    ''' </summary>
    Dim FORMATO_MYSQL As String = "yyyy-MM-dd hh:mm:ss"
    Dim FORMATO_SQLSERVER As String = "yyyy/MM/dd HH:mm:ss.000"

    ''' <summary>
    ''' The connection and utilities are stored before InitializeComponent, because the resize and
    ''' colouring steps below need both.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        BD = _bd
        util = _ut
        Call InitializeComponent()
        Dim resol As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        ' Scales the designed size to the primary screen's working area.
        resol.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' LCase makes both tests case-insensitive. The outer branch is entered when the string has
        ' no "initial catalog" or contains the first marker. Inside it the flag is set only if one
        ' of the three markers is present, so a string without "initial catalog" and without any
        ' marker leaves the flag False.
        If LCase(BD.conexion.ConnectionString).Contains("initial catalog") = False Or LCase(BD.conexion.ConnectionString).Contains("bloom") Then
            If LCase(BD.conexion.ConnectionString).Contains("bloom") Or
                        LCase(BD.conexion.ConnectionString).Contains("newco") Or
                        LCase(BD.conexion.ConnectionString).Contains("odonto") Then
                actualizacionMySQL = True
            End If
        ElseIf UCase(BD.conexion.ConnectionString).Contains("00000000") Then
        End If

        ' Colouring runs after resizing and reads its settings through the same connection.
        Dim colores As Redimensionar.Colorear = New Redimensionar.Colorear(BD.conexion, util.disco_num, util.proc)
        colores.ColorearFormulario(Me)


    End Sub

    ''' <summary>
    ''' Returns the live form and brings it to the front, or builds a new one if none exists or the
    ''' last was disposed. Showing a new form is left to the caller.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1) As frmAlbaranesBorrados
        Get
            If miInstance Is Nothing OrElse miInstance.IsDisposed Then
                miInstance = New frmAlbaranesBorrados(_bd, _ut)
            Else
                miInstance.Activate()
            End If
            Return miInstance
        End Get
    End Property

    Private Sub frmAlbaranesBorrados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default range covers the last 90 days up to the present moment.
        dtpDesde.Value = Date.Now.AddDays(-90)
        dtpHasta.Value = Date.Now
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and the three labels from scratch each time it runs. It is used by the
    ''' check button and after each restore.
    ''' </summary>
    Sub CargarDatos()
        Dim i As Integer = 0
        Dim total As Double = 0
        ' Holds the last number added to the grid. DISTINCT covers all four columns, so one note
        ' number can come back in several rows. Because rows are ordered by number descending,
        ' duplicates are adjacent: for rows 120, 120, 118 the grid gets 120 and 118 only.
        Dim num_albaran As Long = -1
        Dim fila As Integer = 0
        Label5.Text = ""
        If gridRegistros.Rows.Count > 0 Then
            gridRegistros.Rows.Clear()
        End If

        Dim sql As String = "SELECT distinct num_albaran, Total, fechaAlbaran, codigo_cliente FROM ALBARANES_BORRADOS where fechaAlbaran between '" & dtpDesde.Value.ToString(FORMATO_FECHA_SQLSERVER) & "' and '" & dtpHasta.Value.ToString(FORMATO_FECHA_SQLSERVER) & "' order by num_albaran desc"

        Dim consulta As DataTableReader = BD.ConsultaBD_DataTableReader(sql)
        Do While consulta.Read
            ' A null number becomes -1, which then fails the num > 0 test and is skipped.
            Dim num As Long = IIf(IsDBNull(consulta.Item("num_albaran")), -1, consulta.Item("num_albaran"))
            ' AndAlso keeps the per-row database lookup for new positive numbers only. Notes
            ' already present in the live table are hidden.
            If num > 0 AndAlso num <> num_albaran AndAlso existeAlbaran(num) = False Then
                num_albaran = num
                fila = gridRegistros.Rows.Add()

                gridRegistros.Rows(fila).Cells("total").Value = consulta.Item("total")
                ' The number is written to both "numero" and "num_albaran". The click handler
                ' reads each column separately.
                gridRegistros.Rows(fila).Cells("numero").Value = consulta.Item("num_albaran")
                gridRegistros.Rows(fila).Cells("Fecha_Albaran").Value = consulta.Item("fechaAlbaran")
                gridRegistros.Rows(fila).Cells("num_albaran").Value = num_albaran
                gridRegistros.Rows(fila).Cells("fecha_albaran").Value = consulta.Item("fechaAlbaran")

                ' The sum covers only the rows shown, not the duplicate or skipped ones.
                total += consulta.Item("total")
                i += 1
            End If


        Loop
        consulta.Close()
        Label3.Text = "Total: " & total
        Label4.Text = "Num albaranes: " & i
        Label5.Text = "Comprobación finalizada"

    End Sub

    ''' <summary>
    ''' True when the live table has at least one row with this number, so a restored note drops out
    ''' of the next load.
    ''' </summary>
    Function existeAlbaran(numero As Long) As Boolean
        Dim resul As Boolean = False
        Dim sql As String = "SELECT * from albaranes where numalbaran=" & numero
        Dim consulta As DataTableReader = BD.ConsultaBD_DataTableReader(sql)
        If consulta.Read Then
            resul = True
        End If
        consulta.Close()
        Return resul
    End Function

    Private Sub cmdComprobarAlbaranes_Click(sender As Object, e As EventArgs) Handles cmdComprobarAlbaranes.Click
        CargarDatos()
    End Sub


    ''' <summary>
    ''' The client filter is added only when BD.idCliente is above -1. The store filter is added
    ''' only inside that case. Any exception makes the function return False, and rows inserted
    ''' before the failure are kept.
    ''' </summary>
    Private Function GuardarAlbaran(tabla_origen As String, BD As ConexionBD.ConexionBD, numalbaran As Long, numregistro As Long, fechaalbaran As DateTime) As Boolean

        Dim todobien As Boolean = True
        Dim tablaalbaranes As String = "ALBARANES"
        Dim tablalineasalbaran As String = "AlbaranesLineas"
        Dim tablanotasalbaranes As String = "AlbaranesNotas"

        Try
            Dim consulta As System.Data.DataTableReader

            Dim consultaAlbaran As String = "Select * from " & tablaalbaranes & " where numalbaran = " & numalbaran
            If BD.idCliente > -1 Then
                consultaAlbaran = consultaAlbaran & " and codigo_cliente = " & BD.idCliente
                If BD.tienda > -1 Then
                    consultaAlbaran = consultaAlbaran & " and tienda = " & BD.tienda
                End If
            End If
            consulta = BD.ConsultaBD_DataTableReader(consultaAlbaran)
            ' Every matching row produces its own insert. Appending "" turns a DBNull value into
            ' an empty string, and doubling single quotes keeps text values inside their quotes.
            Do While consulta.Read
                Dim insercionAlbaran As String = "Insert into ALBARANES set num_registro='" & numregistro & "'"
                insercionAlbaran = insercionAlbaran & ", codigo_cliente='" & Replace(consulta.Item("codigo_cliente") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", fechaalbaran='" & Replace(consulta.Item("fechaalbaran") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", tipo_descuento='" & Replace(consulta.Item("tipo_descuento") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", total_iva='" & Replace(consulta.Item("total_iva") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", total_sin_iva='" & Replace(consulta.Item("total_sin_iva") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", forma_de_pago='" & Replace(consulta.Item("forma_de_pago") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", descuento='" & Replace(consulta.Item("descuento") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", porc_dto='" & Replace(consulta.Item("porc_dto") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", modificado='" & Replace(consulta.Item("modificado") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", num_factura='" & Replace(consulta.Item("num_factura") & "", "'", "''") & "'"
                insercionAlbaran = insercionAlbaran & ", coste='" & Replace(consulta.Item("coste") & "", "'", "''") & "'"

                ' The statement uses the MySQL-style "INSERT ... SET" form and is handed to the
                ' connection object, with "albaranes" as the table name.
                BD.Insert_BD_Local("albaranes", insercionAlbaran, "")

            Loop

        Catch ex As Exception
            todobien = False
        End Try

        Return todobien

    End Function

    ''' <summary>
    ''' Looks up the order whose num_pedido equals the note number passed in, with the same client
    ''' and store filters as GuardarAlbaran.
    ''' </summary>
    Private Function GuardarPedido(tabla_origen As String, BD As ConexionBD.ConexionBD, numpedido As Long, numregistro As Long, fechapedido As DateTime) As Boolean
        Dim todobien As Boolean = True
        Dim tablapedidos As String = "PEDIDOS"

        Try
            Dim consulta As System.Data.DataTableReader
            Dim consultaPedido As String = "Select * from " & tablapedidos & " where num_pedido = " & numpedido
            If BD.idCliente > -1 Then
                consultaPedido = consultaPedido & " and codigo_cliente = " & BD.idCliente
                If BD.tienda > -1 Then
                    consultaPedido = consultaPedido & " and tienda = " & BD.tienda
                End If
            End If
            consulta = BD.ConsultaBD_DataTableReader(consultaPedido)
            ' Only the first matching row is copied; a second match is ignored.
            If consulta.Read Then
                Dim insercionPedido As String = "Insert into PEDIDOS set idPedido='" & numregistro & "'"
                insercionPedido = insercionPedido & ", fechapedido='" & fechapedido.ToString(FORMATO_MYSQL) & "'"
                ' The client code comes from the source column "Cliente", not "codigo_cliente".
                insercionPedido = insercionPedido & ", codigo_cliente='" & Replace(consulta.Item("Cliente") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", tipo_iva='" & Replace(consulta.Item("tipo_iva") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", estado='" & Replace(consulta.Item("estado") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", FECHAALBARAN='" & Replace(consulta.Item("FECHAALBARAN") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", fechafactura='" & Replace(consulta.Item("fechafactura") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", idinterno='" & Replace(consulta.Item("idinterno") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", total='" & Replace(consulta.Item("TOTAL") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", num_albaran='" & Replace(consulta.Item("num_albaran") & "", "'", "''") & "'"
                ' The invoice number and user are always written as null, and Aprovado is always
                ' 1.
                insercionPedido &= ", num_factura=null"
                insercionPedido = insercionPedido & ", num_pedido='" & Replace(consulta.Item("num_pedido") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", num_pedido_proveedor='" & Replace(consulta.Item("num_pedido_proveedor") & "", "'", "''") & "'"
                insercionPedido = insercionPedido & ", modificado='" & Replace(consulta.Item("modificado") & "", "'", "''") & "'"
                insercionPedido &= ", usuario=null"
                insercionPedido = insercionPedido & ", Aprovado='" & 1 & "'"
                ' When fecha_alta is null, the current time in 24-hour format is used instead.
                insercionPedido = insercionPedido & ", fecha_alta='" & Replace(IIf(IsDBNull(consulta.Item("fecha_alta")), Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), consulta.Item("fecha_alta")) & "", "'", "''") & "'"
                BD.Insert_BD_Local("pedidos", insercionPedido, "")
            End If

        Catch ex As Exception
            todobien = False
        End Try

        Return todobien
    End Function

    Private Sub gridRegistros_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridRegistros.CellClick
        ' Row index -1 is the header, so header clicks and clicks on other columns do nothing.
        If e.RowIndex > -1 Then
            If e.ColumnIndex = gridRegistros.Columns("PasarAAlbaran").Index Then
                Dim res As MsgBoxResult = MsgBox("¿Seguro de querer recuperar este albarán?", MsgBoxStyle.YesNo, "Recuperar albarán")
                If res = MsgBoxResult.Yes Then
                    Dim fila As Integer = e.RowIndex
                    Dim numalbaran As Long = gridRegistros.Rows(fila).Cells("numero").Value
                    Dim numcontador As Long = gridRegistros.Rows(fila).Cells("num_albaran").Value
                    Dim fecha As String = gridRegistros.Rows(fila).Cells("fecha_albaran").Value.ToString
                    ' The note is saved first and the order second. The deleted-notes row is
                    ' updated only when both succeed. If the order save fails, the note insert
                    ' already made stays.
                    If GuardarAlbaran("menu.albaranes", BD, numalbaran, numcontador, fecha) Then
                        If GuardarPedido("menu.albaranes", BD, numalbaran, numcontador, fecha) Then
                            BD.Update_BD_Local("ALBARANES_BORRADOS", "num_albaran='" & numalbaran & "'", "calvidor.num_albaran=" & numcontador)

                            MsgBox("Albarán recuperado")
                            ' The reload hides the restored number, because existeAlbaran now
                            ' finds it.
                            CargarDatos()

                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Once the form is disposed, the next Instance call builds a fresh one.
    ''' </summary>
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub
End Class
