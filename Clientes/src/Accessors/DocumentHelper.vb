' Supplies shared document values and three database helpers, all built on readers returned by
' ConexionBD.ConsultaBD. RecordExists and CalculateBalance open a reader, look at its first row
' only, and close it before moving on or returning. CalculateBalance rounds with the module-level
' DecimalPlaces, so that field must hold a valid digit count before the method is called.
' GetDocumentTypeName makes no database call and only maps a code to a name.
Imports Clientes
Namespace Global.Accessors
Module DocumentHelper
    ''' <summary>
    ''' These fields are set once, when the module is first used, from the ColumnNameResolver and
    ''' ColumnMappings lookups by key. DecimalPlaces is the number of decimals CalculateBalance
    ''' rounds to.
    ''' </summary>
    Friend DescriptionText As String = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(38108)
    Friend ShortText As String = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(6649)
    Friend DecimalPlaces As Integer = ColumnMappings.cda2c99b7740b715a29659e22515443e8(77564)
    Friend DefaultLabel As String = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(32957)

    ''' <summary>
    ''' These four document type codes are Friend, so only code in this assembly can see them, while
    ''' WorkOrder and Pickup below are Public.
    ''' </summary>
    Friend Const DeliveryNote As String = "ALBARAN"
    Friend Const Invoice As String = "FACTURA"
    Friend Const Quote As String = "PRESUPUESTO"
    Friend Const CreditNote As String = "ABONO"

    Public Const WorkOrder As String = "ORDENTRABAJO"
    Public Const Pickup As String = "RECOGIDA"

    ''' <summary>
    ''' IsEnabled is a writable Public field, so any caller can change it at run time after this
    ''' starting value is set.
    ''' </summary>
    Public IsEnabled As Boolean = ColumnMappings.cda2c99b7740b715a29659e22515443e8(77568)

    ''' <summary>
    ''' Reports whether the fixed lookup query returns at least one row. Only the first Read is
    ''' tried, so one row and many rows give the same answer. No return type is declared, so callers
    ''' get the Boolean back as Object.
    ''' </summary>
    Public Function RecordExists(ByVal conexion As ConexionBD.ConexionBD)
        ' result keeps this starting value unless Read below finds a row.
        Dim result As Boolean = ColumnMappings.cda2c99b7740b715a29659e22515443e8(77312)
        Dim lector As OleDb.OleDbDataReader
        lector = conexion.ConsultaBD(ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(88193))
        If lector.Read() Then
            result = ColumnMappings.cda2c99b7740b715a29659e22515443e8(77316)
        End If
        lector.Close()
        Return result
    End Function

    ''' <summary>
    ''' Returns the first query's total for id minus the second query's total for id, rounded. If a
    ''' query finds no row, that total keeps its starting value. A DBNull column is replaced by a
    ''' lookup fallback. For example, totals of 150.456 and 50.1 with DecimalPlaces 2 give 100.356,
    ''' which rounds to 100.36.
    ''' </summary>
    Friend Function CalculateBalance(ByVal conexion As ConexionBD.ConexionBD, ByVal id As Long) As Double
        Dim result = ColumnMappings.c7437ffddddb509a3efbc035bb19185f2(77320)
        Dim firstTotal = ColumnMappings.c7437ffddddb509a3efbc035bb19185f2(77328)
        Dim secondTotal = ColumnMappings.c7437ffddddb509a3efbc035bb19185f2(77336)
        ' id is a Long, so appending it to the query text adds only digits and possibly a minus
        ' sign.
        Dim query As String = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(88357) & id
        Dim lector As OleDb.OleDbDataReader
        lector = conexion.ConsultaBD(query)
        If lector.Read() Then
            ' IIf evaluates both branches before it picks one, so the column is read from the
            ' reader even when it holds DBNull.
            firstTotal = IIf(IsDBNull(lector(ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(88571))), ColumnMappings.cda2c99b7740b715a29659e22515443e8(77344), lector(ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(88571)))
        End If
        ' Each reader is closed before lector is reused for the next query, so no reader is left open
        ' on the connection.
        lector.Close()
        ' The second total uses the same id with a different query text. lector is reused only
        ' after the first reader has been closed.
        query = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(88592) & id
        lector = conexion.ConsultaBD(query)
        If lector.Read() Then
            secondTotal = IIf(IsDBNull(lector(ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89098))), ColumnMappings.cda2c99b7740b715a29659e22515443e8(77348), lector(ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89098)))
        End If
        lector.Close()
        ' The third argument to Math.Round selects how midpoint values are rounded. It only
        ' matters when the difference lies exactly halfway between two values at DecimalPlaces
        ' digits.
        result = Math.Round(firstTotal - secondTotal, DecimalPlaces, ColumnMappings.cda2c99b7740b715a29659e22515443e8(77352))
        Return result
    End Function

    ''' <summary>
    ''' Compares value with each lookup code from top to bottom, and the first Case that matches
    ''' sets the name. value is untyped, so the comparison is made at run time. If no Case matches,
    ''' the default name assigned below is returned.
    ''' </summary>
    Friend Function GetDocumentTypeName(ByVal value) As String
        ' This default is what callers get for any value that no Case matches.
        Dim result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(38153)
        Select Case value
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77356)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89121)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77364)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89142)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77372)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89159)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77380)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89176)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77388)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89183)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77396)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89202)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77404)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89227)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77412)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89248)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77420)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89271)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77428)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89282)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77436)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89299)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77444)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89320)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77452)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89345)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77460)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89364)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77468)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89383)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77476)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89412)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77484)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89441)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77492)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89470)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77500)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89503)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77508)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89550)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77516)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89575)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77524)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89594)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77532)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89609)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77540)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89636)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77548)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89663)
            Case ColumnMappings.cda2c99b7740b715a29659e22515443e8(77556)
                result = ColumnNameResolver.c01c3d9aad2bb6ae2a06cfafbb5935243(89698)
        End Select
        Return result
    End Function
End Module
End Namespace
