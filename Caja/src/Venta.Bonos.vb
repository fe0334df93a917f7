Imports Ventas
Imports Utilidades.Proteger
Imports Utilidades.Fechas
Imports ConexionBD
Imports Comprobaciones
Imports Utilidades
Imports ImpresionVentas
Imports Clientes
Imports Empleados
Imports Utilidades.Imagenes
Imports Utilidades.MiCrypt
Imports Utilidades.Propiedades_del_sistema
Imports Utilidades.Matematicas
Imports Caja.Expresiones
Imports Caja.Simbolo
Imports Utilidades.Objetos
Imports ServicioCorreos
Imports EnvioEmail
Partial Public Class Venta

#Region "Funciones"

#Region "Bloque1"

#Region "Privadas"

    ''' <summary>
    ''' Reads the sale's Iva and Recargo columns and keeps the positive one as Acumulado. When both
    ''' it and the rate from GetBonusRate are above Logico.NADA, it writes adjusted amounts back to
    ''' the same sale row. txtVenta is not read.
    ''' </summary>
    Private Sub ApplyBonusToSale(LocalDatabase As ConexionBD.ConexionBD, idVenta As Long, txtVenta As System.Windows.Forms.TextBox)
        Dim Acumulado As Double = 0
        Dim TipoIva As String = ""
        Dim Campo As String = ""
        '1-Compruebas si esta trabajando con un tipo de Iva reducido.
        Dim sql As String = EmpezarSelect & Tabla.Iva & " WHERE " & Campos.Cliente_Ventas._idVenta & " = " & idVenta
        Dim dr = LocalDatabase.ConsultaBD(sql)
        If dr.Read Then
            If IsDBNull(dr(Campos.Cliente_Ventas.Iva)) = False Then
                If dr(Campos.Cliente_Ventas.Iva) > Logico.NADA Then
                    TipoIva = Campos.Cliente_Ventas.Iva
                    Acumulado = dr(Campos.Cliente_Ventas.Iva)
                    Campo = Tabla.Tipo_1
                End If
            End If
            ' This check runs after the Iva one, so when both columns are above Logico.NADA, the
            ' Recargo value, its field name and Tabla.Tipo_2 replace those taken from Iva.
            If IsDBNull(dr(Campos.Cliente_Ventas.Recargo)) = False Then
                If dr(Campos.Cliente_Ventas.Recargo) > Logico.NADA Then
                    TipoIva = Campos.Cliente_Ventas.Recargo
                    Acumulado = dr(Campos.Cliente_Ventas.Recargo)
                    Campo = Tabla.Tipo_2
                End If
            End If
        End If
        ' The reader is closed before GetBonusRate opens its own reader, so only one reader from
        ' this method is open at a time.
        dr.Close()
        '2-Si tenia de algun tipo en la ultima venta tiene puesto descontar al acumulado lo que le ha descontado..
        If Acumulado > Logico.NADA Then
            '-Calculas la cantidad de iva.
            Dim MontoIva As Double = GetBonusRate(LocalDatabase, idVenta)
            If MontoIva > Logico.NADA Then
                ' Rounds to Lookup.AppState.NumberFormat decimals with halves going away from
                ' zero, so 2.5 becomes 3 at zero decimals rather than the 2 that default banker's
                ' rounding gives.
                Dim SumarIva As Double = Math.Round(MontoIva * (Acumulado / Numero.Centena), Lookup.AppState.NumberFormat, MidpointRounding.AwayFromZero)
                ' For a Tipo_2 sale the amount is subtracted: SumarIva is negated once here,
                ' before both SET pieces use it.
                If Campo = Tabla.Tipo_2 Then SumarIva = -SumarIva
                sql = Lookup.TextResources.GetText(38430) & SumarIva & Lookup.TextResources.GetText(3434)
                sql &= Campo & Lookup.TextResources.GetText(23101) & SumarIva & Lookup.TextResources.GetText(3434)
                sql &= TipoIva & Lookup.TextResources.GetText(23101) & Acumulado & Lookup.TextResources.GetText(3434)
                ' The row is picked by concatenating idVenta into the condition, so only that
                ' sale's row changes.
                LocalDatabase.Update_BD_Local(Lookup.TextResources.GetText(65701), sql, Lookup.TextResources.GetText(22961) & idVenta)
            End If
        End If
    End Sub

    Private Function GetBonusRate(LocalDatabase As ConexionBD.ConexionBD, idVenta As Long) As Double
        Dim Monto As Double = 0
        ' IIf evaluates both of its branches, so both text lookups run whatever IncludesTax is,
        ' and only the chosen one ends up in the query.
        Dim sql As String = Lookup.TextResources.GetText(65908) & IIf(Lookup.AppState.IncludesTax, Lookup.TextResources.GetText(65931), Lookup.TextResources.GetText(16281)) & Lookup.TextResources.GetText(65962) & Lookup.TextResources.GetText(65983) & Lookup.TextResources.GetText(66040) & idVenta
        Dim dr As System.Data.OleDb.OleDbDataReader = LocalDatabase.ConsultaBD(sql)
        ' With no row Monto stays 0, which makes ApplyBonusToSale skip its update. A DBNull in the
        ' column would throw when it is converted to Double.
        If dr.Read Then Monto = dr(Lookup.TextResources.GetText(45331))
        dr.Close()
        Return Monto
    End Function

    ''' <summary>
    ''' Reads through Lookup.AppState.Database rather than a passed connection. With no row the
    ''' first constant is returned; otherwise the result is the column value plus the second
    ''' constant.
    ''' </summary>
    Private Function GetNextId() As Integer
        Dim Siguiente As Integer = Lookup.IntConstants.GetInt(33412)
        Dim sql As String = Lookup.TextResources.GetText(66842)
        Dim dr As System.Data.OleDb.OleDbDataReader = Lookup.AppState.Database.ConsultaBD(sql)
        If dr.Read Then Siguiente = dr(Lookup.TextResources.GetText(4150)) + Lookup.IntConstants.GetInt(33416)
        dr.Close()
        Return Siguiente
    End Function

    Private Function GetStockByCode(LocalDatabase As ConexionBD.ConexionBD, Codigo As String) As Double
        Dim StockActual As Double = 0.0
        '1-Definimos la consulta, con el codigo como parametro.
        Dim sql As String = "SELECT " & Campos.Articulo.Stock_Total & " FROM " & Tabla.Articulos & " WHERE " & Campos.Articulo.Codigo & " = ?"
        '2-Creamos el lector que ejecuta la consulta y lo leemos.
        Dim dr As System.Data.OleDb.OleDbDataReader = Comando(LocalDatabase, sql, Codigo).ExecuteReader()
        ' DBNull becomes 0. IIf reads the column in both branches, which is harmless because
        ' reading a DBNull value doesn't throw. An unknown code also yields 0, so a missing item
        ' and an empty stock look the same.
        If dr.Read Then StockActual = IIf(IsDBNull(dr(Campos.Articulo.Stock_Total)), 0, dr(Campos.Articulo.Stock_Total))
        dr.Close()
        Return StockActual
    End Function

    ''' <summary>
    ''' Same parameterized lookup as GetStockByCode, but of the Precio column; the variable keeps
    ''' the StockActual name while holding the price.
    ''' </summary>
    Private Function GetAmountByCode(LocalDatabase As ConexionBD.ConexionBD, Codigo As String) As Double
        Dim StockActual As Double = 0
        '1-Definimos la consulta, con el codigo como parametro.
        Dim sql As String = "SELECT " & Campos.Articulo.Precio & " FROM " & Tabla.Articulos & " WHERE " & Campos.Articulo.Codigo & " = ?"
        '2-Creamos el lector que ejecuta la consulta y lo leemos.
        Dim dr As System.Data.OleDb.OleDbDataReader = Comando(LocalDatabase, sql, Codigo).ExecuteReader()
        If dr.Read Then StockActual = IIf(IsDBNull(dr(Campos.Articulo.Precio)), 0, dr(Campos.Articulo.Precio))
        dr.Close()
        Return StockActual
    End Function

    ''' <summary>
    ''' Same pattern again for PrecioSinIva, returning 0 for no row or DBNull.
    ''' </summary>
    Private Function GetTotalByCode(LocalDatabase As ConexionBD.ConexionBD, Codigo As String) As Double
        Dim StockActual As Double = 0
        '1-Definimos la consulta, con el codigo como parametro.
        Dim sql As String = "SELECT " & Campos.Articulo.PrecioSinIva & " FROM " & Tabla.Articulos & " WHERE " & Campos.Articulo.Codigo & " = ?"
        '2-Creamos el lector que ejecuta la consulta y lo leemos.
        Dim dr As System.Data.OleDb.OleDbDataReader = Comando(LocalDatabase, sql, Codigo).ExecuteReader()
        If dr.Read Then StockActual = IIf(IsDBNull(dr(Campos.Articulo.PrecioSinIva)), 0, dr(Campos.Articulo.PrecioSinIva))
        dr.Close()
        Return StockActual
    End Function

    Private Function GetBonusIdByNumber(LocalDatabase As ConexionBD.ConexionBD, NumBono As Long) As Integer
        ' Logico.Falso is the result when no bono has that number.
        Dim vDevuelve As Integer = Logico.Falso
        Dim sql As String = "SELECT " & Campos.Bonos._IdBono & " FROM " & Tabla.Bonos & " WHERE " & Campos.Bonos.NumeroBono & " = " & NumBono
        Dim dr As System.Data.OleDb.OleDbDataReader = LocalDatabase.ConsultaBD(sql)
        If dr.Read Then
            vDevuelve = dr.Item(Campos.Bonos._IdBono)
        End If
        dr.Close()
        Return vDevuelve
    End Function

    Private Sub RegisterBonusUse(LocalDatabase As ConexionBD.ConexionBD, NumBono As Long, Idbono As Long)
        Dim sql As String = Lookup.TextResources.GetText(67290) & NumBono & Lookup.TextResources.GetText(3434)
        ' Date.Now.Date drops the time. Joining a Date with & formats it by the current culture,
        ' so the text written depends on the machine's regional settings.
        sql &= Lookup.TextResources.GetText(67309) & Date.Now.Date & Lookup.TextResources.GetText(3434)
        sql &= Lookup.TextResources.GetText(5946) & Idbono & Lookup.TextResources.GetText(3434)
        LocalDatabase.Insert_BD_Local(Tabla.Bono_Ventas, sql, Cadena.Vacia)
        ' Called after the insert, so the bono is marked inactive only once the insert call has
        ' returned.
        DesactivarBono(LocalDatabase, NumBono)
    End Sub

    Public Sub DesactivarBono(bd As ConexionBD.ConexionBD, NumBono As Long)
        Dim sql As String = EmpezarSelect & Campos.Bonos.IdVenta & PalabraClave.FROM & Tabla.Bonos & " WHERE " & Campos.Bonos.NumeroBono & PalabraClave.Igual & NumBono
        Dim dr As System.Data.OleDb.OleDbDataReader = bd.ConsultaBD(sql)
        If dr.Read Then
            ' The bono is switched off only when its IdVenta column equals the _IdBono found by
            ' the same number. With no matching row, nothing changes.
            If dr(Campos.Bonos.IdVenta) = GetBonusIdByNumber(bd, NumBono) Then
                Dim sql2 As String = EmpezarUpdate & Tabla.Bonos & " SET " & Campos.Bonos.Estado & "= False"
                ' The condition matches by number, so every Bonos row sharing that number gets
                ' Estado set to False.
                bd.Update_BD_Local(Tabla.Bonos, sql2, " WHERE " & Campos.Bonos.NumeroBono & " = " & NumBono)
            End If
        End If
        dr.Close()
    End Sub

#End Region
#End Region

#End Region

End Class
