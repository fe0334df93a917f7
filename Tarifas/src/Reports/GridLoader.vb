' Fills a DataGridView with every price row stored for one product code, reading six price tables
' in a fixed order through the shared _database connection. The module also holds state shared by
' the price-list screens: the connection, labels, a threshold, a discount flag, row colours and
' permissions. _database must be assigned before FillGrid runs. The first two tables add at most
' one row each, and the other four add every matching row. Each row's price is the first positive
' value among PrecioPVP, PrecioDescon1 and PrecioDescon2, and the last such choice sets the price
' column's header.
Option Strict Off
Imports System.Data.OleDb

Namespace Reports
Module GridLoader
    ''' <summary>
    ''' Backing field that FillGrid queries through. Nothing here assigns it, so callers must set it
    ''' before filling a grid.
    ''' </summary>
    Friend _database As ConexionBD.ConexionBD
    ''' <summary>The connection the price-list screens query through.</summary>
    Friend ReadOnly Property Database As ConexionBD.ConexionBD
        Get
            Return _database
        End Get
    End Property
    Friend _utilities As Utilidades.Utilidades1

    Friend FirstLabel As String
    Friend SecondLabel As String
    Friend ThirdLabel As String
    Friend Title As String
    ''' <summary>
    ''' Read from NumericConstants when the module is first initialised. The key and the value are
    ''' not interpreted here.
    ''' </summary>
    Friend Threshold As Integer = NumericConstants.GetValue(7624)
    ''' <summary>
    ''' Becomes True for any nonzero stored value, so 1, -1 and 5 all enable it.
    ''' </summary>
    Friend ShowDiscounts As Boolean = NumericConstants.GetValue(7628) <> 0

    Friend Filter As String = ""

    ''' <summary>
    ''' Four grays that get progressively darker, from WhiteSmoke through Silver.
    ''' </summary>
    Friend LightRowColor As Color = Color.WhiteSmoke
    Friend MidRowColor As Color = Color.Gainsboro
    Friend DarkRowColor As Color = Color.LightGray
    Friend SelectedRowColor As Color = Color.Silver

    Friend _employeePermissions As PermisosEmpleado.PermisosEmpleado

    Friend Const ModeOne As Integer = 1
    Friend Const ModeTwo As Integer = 2
    Friend Const ModeThree As Integer = 3
    ''' <summary>
    ''' Same text that FillGrid writes as the price header when a PrecioPVP price wins.
    ''' </summary>
    Friend Const PriceLabel = "Precio por Producto"
    Friend Const DiscountPercentLabel = "% Descuento"
    Friend Const DiscountAmountLabel = "Importe Descuento"


    ''' <summary>
    ''' Rebuilds GridTemp's rows for product Codigo from ProductosPrecios, ProductosPreciosCP,
    ''' ProductosPreciosTurismo, ProductosPreciosTurismoCP, ProductosPreciosComercial and
    ''' ProductosPreciosComercialCP, in that order. Every table is read with the same column
    ''' mapping.
    ''' </summary>
    Friend Sub FillGrid(ByVal Codigo As Long, ByVal GridTemp As DataGridView)
        ' Only rows are cleared; columns and their header text remain. A header set by an earlier
        ' call is kept unless this call rewrites it at the end.
        GridTemp.Rows.Clear()

        ' Starts at 0 and is overwritten only by rows with a positive price. After all six tables
        ' it describes the last such row. If no row has a positive price, it stays 0.
        Dim ColPrecio As Integer
        ' Codigo is a Long, so the concatenated text holds only digits and an optional minus sign.
        Dim Consulta1 As String = "SELECT * FROM ProductosPrecios WHERE ProductoCodigo=" & Codigo & ";"
        Dim DataReader1 As OleDbDataReader = _database.ConsultaBD(Consulta1)
        ' If rather than While, so only the first matching ProductosPrecios row is shown.
        If DataReader1.Read = True Then
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                ' Cells are addressed by column name, so GridTemp must define CEstado, CArticulo,
                ' CPrecio, ClmImporteSN, ClmCifraFija, ClmPorcVentas and ClmPorcProducto.
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                ' Comparing the Object field with 0 depends on Option Strict Off late binding.
                ' Example: PrecioPVP 0, PrecioDescon1 0 and PrecioDescon2 12.5 give CPrecio 12.5
                ' and ColPrecio 4. If all three are 0, CPrecio stays empty and ColPrecio keeps its
                ' earlier value.
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                ' These four values are copied unchanged, whichever price source was chosen.
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End If

        ' Each reader is closed before the next query runs on the same connection and before the
        ' variable is reused.
        DataReader1.Close()
        Consulta1 = "SELECT * FROM ProductosPreciosCP WHERE ProductoCodigo=" & Codigo & ";"
        DataReader1 = _database.ConsultaBD(Consulta1)
        ' Like ProductosPrecios, this table contributes at most its first matching row.
        If DataReader1.Read = True Then
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End If

        DataReader1.Close()
        Consulta1 = "SELECT * FROM ProductosPreciosTurismo WHERE ProductoCodigo=" & Codigo & ";"
        DataReader1 = _database.ConsultaBD(Consulta1)
        ' While loop, so every matching tourism row gets its own grid row, after the one or two
        ' rows added above.
        While DataReader1.Read = True
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End While

        DataReader1.Close()
        Consulta1 = "SELECT * FROM ProductosPreciosTurismoCP WHERE ProductoCodigo=" & Codigo & ";"
        DataReader1 = _database.ConsultaBD(Consulta1)
        ' Adds all matching rows, placed after the ProductosPreciosTurismo rows.
        While DataReader1.Read = True
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End While

        DataReader1.Close()
        Consulta1 = "SELECT * FROM ProductosPreciosComercial WHERE ProductoCodigo=" & Codigo & ";"
        DataReader1 = _database.ConsultaBD(Consulta1)
        ' Adds every matching commercial row, in reader order.
        While DataReader1.Read = True
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End While

        DataReader1.Close()
        Consulta1 = "SELECT * FROM ProductosPreciosComercialCP WHERE ProductoCodigo=" & Codigo & ";"
        DataReader1 = _database.ConsultaBD(Consulta1)
        ' Last table read, so a positively priced row here decides ColPrecio over all earlier
        ' rows.
        While DataReader1.Read = True
            GridTemp.Rows.Add()
            With GridTemp.Rows(GridTemp.RowCount - 1)
                .Cells("CEstado").Value = DataReader1("Estado")
                .Cells("CArticulo").Value = DataReader1("Descripcion")
                If DataReader1("PrecioPVP") > 0 Then
                    ColPrecio = 2
                    .Cells("CPrecio").Value = DataReader1("PrecioPVP")
                ElseIf DataReader1("PrecioDescon1") > 0 Then
                    ColPrecio = 3
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon1")
                ElseIf DataReader1("PrecioDescon2") > 0 Then
                    ColPrecio = 4
                    .Cells("CPrecio").Value = DataReader1("PrecioDescon2")
                End If
                .Cells("ClmImporteSN").Value = DataReader1("ImporteSN")
                .Cells("ClmCifraFija").Value = DataReader1("CifraFija")
                .Cells("ClmPorcVentas").Value = DataReader1("PorcVentas")
                .Cells("ClmPorcProducto").Value = DataReader1("PorcProducto")
            End With
        End While

        ' Releases the final reader before the header is adjusted.
        DataReader1.Close()

        ' Only codes 2 and 4 change the header. With code 3 (PrecioDescon1) or 0 (no positive
        ' price), the existing header text is left as it was.
        If ColPrecio = 2 Then
            GridTemp.Columns("CPrecio").HeaderText = "Precio por Producto"
        End If
        ' Example: if the last priced row took its value from PrecioDescon2, the header becomes
        ' "Precio por Producto 2".
        If ColPrecio = 4 Then
            GridTemp.Columns("CPrecio").HeaderText = "Precio por Producto 2"
        End If
    End Sub


End Module
End Namespace
