' These routines write sale header values to the local database and look up one sale line by
' reference. The update routines build a field-assignment fragment from decoded text pieces and
' pass it, with a where-fragment keyed on a sale number, to bd.Update_BD_Local. The lookup
' routines choose a query prefix by tipo, double single quotes in referencia, run the query
' through bd.ConsultaBD and build a SaleLine from the first row only. If no row is read, they
' return Nothing.
Imports System.Data.OleDb

Partial Public Class Venta

    ''' <summary>
    ''' Builds the update fragment for the two variable amounts and writes it to the local row
    ''' of the open sale (NumVentaActual). The importe argument is not read.
    ''' </summary>
    Private Sub UpdateLocalSaleTotals(ByVal bd As ConexionBD.ConexionBD, ByVal ImporteVariableActualizado As Double, ByVal ImporteVariableFijoActualizado As Double, ByVal importe As Double)
        Dim camposActualizar As String
        ' Each branch first builds the same two assignments. The tax check may then rebuild the
        ' whole string, so the earlier pair is discarded rather than appended to.
        If Lookup.AppState.UseExtendedPricing Then
            camposActualizar = Lookup.TextResources.DecodeString(38430) & ImporteVariableActualizado & Lookup.TextResources.DecodeString(3434)
            camposActualizar = camposActualizar & Lookup.TextResources.DecodeString(62721) & ImporteVariableFijoActualizado & Lookup.TextResources.DecodeString(3434)
            ' IncludesTax is turned into 1 or 0 so it can be compared with a stored integer
            ' constant.
            If If(Lookup.AppState.IncludesTax, 1, 0) = Lookup.IntConstants.GetInt(32024) Then
                ' With ImporteVariableActualizado = 10 and ImporteVariableFijoActualizado = 2.5,
                ' the first field receives 12.5 here instead of 10, and the second still receives
                ' 2.5.
                camposActualizar = Lookup.TextResources.DecodeString(38430) & (ImporteVariableActualizado + ImporteVariableFijoActualizado) & Lookup.TextResources.DecodeString(3434)
                camposActualizar = camposActualizar & Lookup.TextResources.DecodeString(62721) & ImporteVariableFijoActualizado & Lookup.TextResources.DecodeString(3434)
            End If
        Else
            camposActualizar = Lookup.TextResources.DecodeString(38430) & ImporteVariableActualizado & Lookup.TextResources.DecodeString(3434)
            camposActualizar = camposActualizar & Lookup.TextResources.DecodeString(62721) & ImporteVariableFijoActualizado & Lookup.TextResources.DecodeString(3434)
            ' This is the same rebuild as in the other branch, but the flag is compared with a
            ' different constant entry (32028, not 32024).
            If If(Lookup.AppState.IncludesTax, 1, 0) = Lookup.IntConstants.GetInt(32028) Then
                camposActualizar = Lookup.TextResources.DecodeString(38430) & (ImporteVariableActualizado + ImporteVariableFijoActualizado) & Lookup.TextResources.DecodeString(3434)
                camposActualizar = camposActualizar & Lookup.TextResources.DecodeString(62721) & ImporteVariableFijoActualizado & Lookup.TextResources.DecodeString(3434)
            End If
        End If
        ' The row is chosen by the open sale's number, not by a number passed in.
        Call bd.Update_BD_Local(Lookup.TextResources.DecodeString(38458), camposActualizar, Lookup.TextResources.DecodeString(22961) & Lookup.AppState.NumVentaActual)
    End Sub

    ''' <summary>
    ''' The header row is chosen by NumVentaParametro, unlike UpdateLocalSaleTotals, which uses
    ''' NumVentaActual. It uses the same table text (38458) and where prefix (22961).
    ''' </summary>
    Public Sub AsignarClienteCabeceraFactura(ByVal bd As ConexionBD.ConexionBD, ByVal NumVentaParametro As Long, ByVal codCliente As Long)
        bd.Update_BD_Local(Lookup.TextResources.DecodeString(38458), Lookup.TextResources.DecodeString(12861) & codCliente & Lookup.TextResources.DecodeString(3434), Lookup.TextResources.DecodeString(22961) & NumVentaParametro)
    End Sub

    ''' <summary>
    ''' The declared return type is Object, but the value is either a SaleLine or Nothing.
    ''' </summary>
    Friend Function FindSale(ByVal bd As ConexionBD.ConexionBD, ByVal referencia As String, ByVal tipo As String) As Object
        Dim linea As Lookup.AppState.SaleLine = Nothing
        Dim consulta As String = ""
        Dim DtsSelect As OleDbDataReader

        ' If tipo matches neither case, consulta keeps its initial empty value, and that is what
        ' ConsultaBD receives.
        Select Case tipo
            Case Lookup.TextResources.DecodeString(645)
                ' Doubling single quotes lets referencia sit inside a quoted SQL literal. Nothing
                ' is appended after it here, unlike in FindSaleWithDefaults.
                consulta = Lookup.TextResources.DecodeString(62873) & Replace(referencia, "'", "''")
            Case Lookup.TextResources.DecodeString(1563)
                consulta = Lookup.TextResources.DecodeString(63071) & Replace(referencia, "'", "''")
        End Select

        DtsSelect = bd.ConsultaBD(consulta)

        ' Only the first row is read; any further rows are ignored.
        If DtsSelect.Read() Then
            ' When tipo matches the 1563 text, the second amount and the integer field come from
            ' columns 36553 and 36650. Otherwise, constants take those positions.
            If StrComp(tipo, Lookup.TextResources.DecodeString(1563)) = Lookup.IntConstants.GetInt(32044) Then
                ' Values are converted directly, so a DBNull in a numeric column makes CDbl or
                ' CInt throw.
                linea = New Lookup.AppState.SaleLine(DtsSelect(Lookup.TextResources.DecodeString(1624)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(36608)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34435)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34114)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34127)).ToString(), CDbl(DtsSelect(Lookup.TextResources.DecodeString(16281))), CDbl(DtsSelect(Lookup.TextResources.DecodeString(36553))), CDbl(DtsSelect(Lookup.TextResources.DecodeString(36633))), Lookup.IntConstants.GetDouble(32048), CInt(DtsSelect(Lookup.TextResources.DecodeString(36650))), Lookup.IntConstants.GetInt(32056))
            Else
                linea = New Lookup.AppState.SaleLine(DtsSelect(Lookup.TextResources.DecodeString(1624)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(36608)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34435)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34114)).ToString(), DtsSelect(Lookup.TextResources.DecodeString(34127)).ToString(), CDbl(DtsSelect(Lookup.TextResources.DecodeString(16281))), Lookup.IntConstants.GetDouble(32060), CDbl(DtsSelect(Lookup.TextResources.DecodeString(36633))), Lookup.IntConstants.GetDouble(32068), Lookup.IntConstants.GetInt(32076), Lookup.IntConstants.GetInt(32080))
            End If
        End If

        ' The reader is closed on both the found and not-found paths before returning.
        DtsSelect.Close()
        Return linea
    End Function

    Friend Function FindSaleWithDefaults(ByVal bd As ConexionBD.ConexionBD, ByVal referencia As String, ByVal tipo As String) As Lookup.AppState.SaleLine
        Dim linea As Lookup.AppState.SaleLine = Nothing
        Dim consulta As String = ""
        Dim DtsSelect As OleDbDataReader

        Select Case tipo
            Case Lookup.TextResources.DecodeString(645)
                ' Both query texts end with the 3283 piece after the escaped reference.
                consulta = Lookup.TextResources.DecodeString(63301) & Replace(referencia, "'", "''") & Lookup.TextResources.DecodeString(3283)
            Case Lookup.TextResources.DecodeString(1563)
                consulta = Lookup.TextResources.DecodeString(63513) & Replace(referencia, "'", "''") & Lookup.TextResources.DecodeString(3283)
        End Select

        DtsSelect = bd.ConsultaBD(consulta)

        If DtsSelect.Read() Then
            ' Missing columns fall back to constants or empty text instead of throwing. The code
            ' is converted to Long and later back to text, so a stored "007" comes out as "7".
            Dim codigo As Long = CLng(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(1624))), Lookup.IntConstants.GetInt(32092), DtsSelect(Lookup.TextResources.DecodeString(1624))))
            Dim texto2 As String = CStr(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(34435))), "", DtsSelect(Lookup.TextResources.DecodeString(34435))))
            Dim texto3 As String = CStr(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(34114))), "", DtsSelect(Lookup.TextResources.DecodeString(34114))))
            Dim texto4 As String = CStr(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(34127))), "", DtsSelect(Lookup.TextResources.DecodeString(34127))))
            Dim texto1 As String = CStr(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(36608))), "", DtsSelect(Lookup.TextResources.DecodeString(36608))))
            Dim importe1 As Double = CDbl(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(16281))), Lookup.IntConstants.GetInt(32096), DtsSelect(Lookup.TextResources.DecodeString(16281))))
            Dim importe3 As Double = CDbl(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(36633))), Lookup.IntConstants.GetInt(32100), DtsSelect(Lookup.TextResources.DecodeString(36633))))
            ' The fourth amount never comes from the row, matching FindSale.
            Dim importe4 As Double = Lookup.IntConstants.GetDouble(32104)
            Dim importe2 As Double = CDbl(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(36553))), Lookup.IntConstants.GetInt(32112), DtsSelect(Lookup.TextResources.DecodeString(36553))))
            ' The integer field keeps this constant unless tipo matches the 1563 text and the
            ' column is not null.
            Dim valorEntero As Integer = Lookup.IntConstants.GetInt(32116)
            If StrComp(tipo, Lookup.TextResources.DecodeString(1563)) = Lookup.IntConstants.GetInt(32124) Then
                valorEntero = CInt(IIf(IsDBNull(DtsSelect(Lookup.TextResources.DecodeString(36650))), Lookup.IntConstants.GetInt(32128), DtsSelect(Lookup.TextResources.DecodeString(36650))))
            End If
            ' The argument order puts texto1 (column 36608) second, the same position FindSale
            ' gives that column.
            linea = New Lookup.AppState.SaleLine(CStr(codigo), texto1, texto2, texto3, texto4, importe1, importe2, importe3, importe4, valorEntero, Lookup.IntConstants.GetInt(32132))
        End If

        DtsSelect.Close()
        ' Nothing is returned when the query yields no row.
        Return linea
    End Function
End Class
