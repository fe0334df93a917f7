' Gathers shared constants and helper routines for the rest of the program: document-type keys,
' settings loaded at module start-up, and small lookups against an open database. Query text,
' column names and labels are not written inline. They come from CadenasCifradas.Descifrar with a
' numeric key. The database helpers all follow one pattern: run a single query through
' ConexionBD.ConsultaBD, read at most one row, close the reader, and return a plain value.
Imports JalnoLix
Namespace Global.A
Module Constantes

    ''' <summary>
    ''' Fixed text keys for document kinds. The first four are Friend, so they are visible only
    ''' inside the assembly, while ORDEN_TRABAJO and RECOGIDA are Public.
    ''' </summary>
    Friend Const ALBARAN = "ALBARAN"
    Friend Const FACTURA = "FACTURA"
    Friend Const PRESUPUESTO = "PRESUPUESTO"
    Friend Const ABONO = "ABONO"
    Public Const ORDEN_TRABAJO = "ORDENTRABAJO"
    Public Const RECOGIDA = "RECOGIDA"


    ''' <summary>
    ''' Module-level fields are set once, the first time the module is used, from
    ''' CadenasCifradas.Descifrar with each field's own key.
    ''' </summary>
    Friend VERSION_SOFTWARE As String = CadenasCifradas.Descifrar(41083)
    Friend RUTA_BD_DEFECTO As String = CadenasCifradas.Descifrar(8853)
    ''' <summary>
    ''' Number of decimal places that TotalAbonos rounds its result to.
    ''' </summary>
    Friend DECIMAL_A_REDONDEAR As Integer = 2
    Friend RUTA_BD_DEFECTO_MASTERCLIENT As String = CadenasCifradas.Descifrar(36146)

    Public ERRORCONFIGURACION As Boolean = False

    ''' <summary>
    ''' Returns True as soon as the query yields at least one row; no column is read. The result is
    ''' typed Object but always holds a Boolean.
    ''' </summary>
    Function TieneConfigNota(ByVal bd As ConexionBD.ConexionBD) As Object
        Dim resp As Boolean = False
        Dim reader As OleDb.OleDbDataReader
        Dim consulta As String = CadenasCifradas.Descifrar(104402)
        reader = bd.ConsultaBD(consulta)
        If reader.Read() Then
            resp = True
        End If
        reader.Close()
        Return resp
    End Function

    ''' <summary>
    ''' Computes the value from the first query minus the value from the second query, each filtered
    ''' by appending idFactura to the query text. A missing row or a DBNull column counts as 0 on
    ''' either side.
    ''' </summary>
    Friend Function TotalAbonos(ByVal bd As ConexionBD.ConexionBD, ByVal idFactura As Long) As Double
        Dim resp As Double = 0
        Dim totalCobros As Double = 0
        Dim sumaAbonos As Double = 0
        Dim reader As OleDb.OleDbDataReader
        Dim cadenaSelect As String = CadenasCifradas.Descifrar(104566) & idFactura

        reader = bd.ConsultaBD(cadenaSelect)
        If reader.Read() Then
            ' IIf evaluates both branches, so the column is read even when it is null; only the
            ' chosen value is kept.
            totalCobros = IIf(IsDBNull(reader(CadenasCifradas.Descifrar(104780))), 0, reader(CadenasCifradas.Descifrar(104780)))
        End If
        reader.Close()
        cadenaSelect = CadenasCifradas.Descifrar(104801) & idFactura
        reader = bd.ConsultaBD(cadenaSelect)
        If reader.Read() Then
            sumaAbonos = IIf(IsDBNull(reader(CadenasCifradas.Descifrar(105307))), 0, reader(CadenasCifradas.Descifrar(105307)))
        End If
        reader.Close()
        ' Example: 150 from the first query and 49.5 from the second give 100.5. Halfway values at
        ' the third decimal round away from zero rather than to even.
        resp = Math.Round(totalCobros - sumaAbonos, DECIMAL_A_REDONDEAR, MidpointRounding.AwayFromZero)
        Return resp
    End Function

    ''' <summary>
    ''' Maps a numeric ticket type to its label. The codes 12, 16 and 21 have no case, so they
    ''' return an empty string, as does any value outside 1–29.
    ''' </summary>
    Friend Function devolverTextoTipoDeTicket(ByVal tipoticket As Object) As String
        Dim resp As String = ""
        Select Case tipoticket
            Case 1
                resp = CadenasCifradas.Descifrar(105330)
            Case 2
                resp = CadenasCifradas.Descifrar(105351)
            Case 3
                resp = CadenasCifradas.Descifrar(105368)
            Case 4
                resp = CadenasCifradas.Descifrar(105385)
            Case 5
                resp = CadenasCifradas.Descifrar(105392)
            Case 6
                resp = CadenasCifradas.Descifrar(105411)
            Case 7
                resp = CadenasCifradas.Descifrar(105436)
            Case 8
                resp = CadenasCifradas.Descifrar(105457)
            Case 9
                resp = CadenasCifradas.Descifrar(105480)
            Case 10
                resp = CadenasCifradas.Descifrar(105491)
            Case 11
                resp = CadenasCifradas.Descifrar(105508)
            Case 13
                resp = CadenasCifradas.Descifrar(105529)
            Case 14
                resp = CadenasCifradas.Descifrar(105554)
            Case 15
                resp = CadenasCifradas.Descifrar(105573)
            Case 17
                resp = CadenasCifradas.Descifrar(105592)
            Case 18
                resp = CadenasCifradas.Descifrar(105621)
            Case 19
                resp = CadenasCifradas.Descifrar(105650)
            Case 20
                resp = CadenasCifradas.Descifrar(105679)
            Case 22
                resp = CadenasCifradas.Descifrar(105712)
            Case 23
                resp = CadenasCifradas.Descifrar(105759)
            Case 24
                resp = CadenasCifradas.Descifrar(105784)
            Case 25
                resp = CadenasCifradas.Descifrar(105803)
            Case 26
                resp = CadenasCifradas.Descifrar(105818)
            Case 27
                resp = CadenasCifradas.Descifrar(105845)
            Case 28
                resp = CadenasCifradas.Descifrar(105872)
            Case 29
                resp = CadenasCifradas.Descifrar(105907)
        End Select

        Return resp
    End Function

    ''' <summary>
    ''' Returns True only for codes 1–13, 15, 17, 23, 24 and 30–40. For example, 14 gives False and
    ''' 35 gives True.
    ''' </summary>
    Public Function estaElServicioEnPrecio(ByVal servicio As Long) As Boolean
        Dim resp As Boolean = False
        Select Case servicio
            Case 1 To 13
                resp = True
            Case 15
                resp = True
            Case 17
                resp = True
            Case 23, 24
                resp = True
            Case 30 To 40
                resp = True
            Case Else
                resp = False
        End Select
        Return resp
    End Function

    Public Function conectarBD(ByRef bd As OleDb.OleDbConnection) As Boolean
        Dim sConectarBD As String = CadenasCifradas.Descifrar(105932)
        ' The new connection is assigned to the ByRef argument before Open, so the caller receives
        ' the object even when opening fails.
        bd = New OleDb.OleDbConnection(sConectarBD)
        Dim exito As Boolean = True
        Try
            bd.Open()
        Catch ex As Exception
            ' On failure, the full exception text is shown to the user and the function returns
            ' False instead of rethrowing.
            MsgBox(ex.ToString)
            exito = False
        End Try
        Return exito
    End Function
End Module
End Namespace
