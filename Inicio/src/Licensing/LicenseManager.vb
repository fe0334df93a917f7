Imports System.IO
Imports System.Data.OleDb
Imports Utilidades
Namespace Licensing
Partial Friend Class LicenseManager
#Region " Campos "
    Private Const PrimarySeed As String = "ZWTNMABCKL"
    Private Const SecondarySeed As String = "NQPADSMT2B"
    ''' <summary>
    ''' Used for two things: building the license file path, and the name-based checks in
    ''' ValidateLicense.
    ''' </summary>
    Private TerminalName As String
    ''' <summary>
    ''' Set once in the constructor. ImportFile, IsTrialActive and IsTrialExpired all read this same
    ''' path.
    ''' </summary>
    Private LicenseFilePath As String
    Private _productCode As String
    Private _serialNumber As String
    ''' <summary>
    ''' A single connection shared by every query in this class and handed to _utilities. Commands
    ''' run on it directly, so it must be open before any check or import is called.
    ''' </summary>
    Private _connection As OleDbConnection
    Private _utilities As Utilidades1
#End Region
#Region " Inicializar Objeto "
    ''' <summary>
    ''' The terminal name must be long enough for the Substring range taken from NumericConstants.
    ''' If it is shorter, Substring throws ArgumentOutOfRangeException and the object is never
    ''' built.
    ''' </summary>
    Public Sub New(ByVal terminal As String, ByVal connection As OleDbConnection, ByVal productCode As String, ByVal serialNumber As String)
        TerminalName = terminal
        _connection = connection
        _productCode = productCode
        _serialNumber = serialNumber
        ' The helper gets the same connection, codes, terminal and startup folder, so its repairs
        ' and checks act on the same database and directory as this class.
        _utilities = New Utilidades1(connection, _productCode, _serialNumber, TerminalName, AppInfo.StartupDirectory)
        LicenseFilePath = AppInfo.StartupDirectory + StringTable.ReadEncodedString(38989) + TerminalName.Substring(NumericConstants.GetValue(27532), NumericConstants.GetValue(27536)) + StringTable.ReadEncodedString(39032)
    End Sub
#End Region
#Region " Actualizar Windows "
    ''' <summary>
    ''' Four independent condition blocks run in a fixed order, then a branch keyed on the terminal
    ''' name. Each condition is evaluated fresh against the database and file state left by the
    ''' blocks before it, so reordering them can change which actions fire.
    ''' </summary>
    Friend Sub ValidateLicense()
        Dim isValid As Boolean = NumericConstants.GetValue(24772)
        If IsTrialActive() Then
            LogActivity(StringTable.ReadEncodedString(3226))
            LogActivity(StringTable.ReadEncodedString(35441))
            ExportLicenseFile()
        End If
        If IsTrialExpired() Then
            ImportFile(LicenseFilePath, StringTable.ReadEncodedString(3226))
            ImportFile(LicenseFilePath, StringTable.ReadEncodedString(35441))
        End If
        If IsTerminalRegistered() Then
            LogActivity(StringTable.ReadEncodedString(3226))
            LogActivity(StringTable.ReadEncodedString(35441))
            WriteAuditEntry(StringTable.ReadEncodedString(3226))
            WriteAuditEntry(StringTable.ReadEncodedString(35441))
            ExportLicenseFile()
            ' VB's Or does not short-circuit, so all three substring checks on the upper-cased
            ' name always run. RegisterTrialRecords runs if any one of them matches.
            If UCase(TerminalName).Contains(StringTable.ReadEncodedString(25679)) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(2756)) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(35458)) Then RegisterTrialRecords()
        End If
        If IsLicenseRegistered() Then
            LogActivity(StringTable.ReadEncodedString(3226))
            LogActivity(StringTable.ReadEncodedString(35441))
            WriteLog(StringTable.ReadEncodedString(3226))
            WriteLog(StringTable.ReadEncodedString(35441))
            ExportLicenseFile()
            If UCase(TerminalName).Contains(StringTable.ReadEncodedString(25679)) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(2756)) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(35458)) Then RegisterTrialRecords()
        End If
        ' The first test is a whole-name StrComp equality, with text or binary comparison chosen
        ' by a constant. The other two are substring tests on the upper-cased name.
        If StrComp(TerminalName, StringTable.ReadEncodedString(25679), If(CBool(NumericConstants.GetValue(24776)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24780) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(2756)) Or UCase(TerminalName).Contains(StringTable.ReadEncodedString(35458)) Then
            ' If either marker file exists in the startup folder, the repair and RegOkWin run
            ' right away and the license-type logic below is skipped.
            If System.IO.File.Exists(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35481)) Or System.IO.File.Exists(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35526)) Then
                _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(3226))
                _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(35441))
                _utilities.RegOkWin()
            Else
                Dim licenseType As String = _utilities.ObtenerTipoLic()
                If If(HasValidConnection(), 1, 0) = NumericConstants.GetValue(24784) Then
                    ' And binds tighter than Or, so the date check applies only to the third type
                    ' comparison. The first two types pass on their own. ComprobarFechas is still
                    ' called every time, because neither And nor Or short-circuits.
                    If StrComp(licenseType, StringTable.ReadEncodedString(14490), If(CBool(NumericConstants.GetValue(24788)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24792) Or StrComp(licenseType, StringTable.ReadEncodedString(25814), If(CBool(NumericConstants.GetValue(24796)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24800) Or StrComp(licenseType, StringTable.ReadEncodedString(3571), If(CBool(NumericConstants.GetValue(24804)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24808) And If(_utilities.ComprobarFechas(licenseType), 1, 0) = NumericConstants.GetValue(24812) _
                    Then WriteLog(StringTable.ReadEncodedString(3226)) : WriteLog(StringTable.ReadEncodedString(35441)) : ExportLicenseFile() : InsertActivationRecord()
                Else
                    ' Comparison binds tighter than Not in VB, so each Not negates a whole StrComp
                    ' test. The condition reads as (neither type matches) Or (the third type
                    ' matches And the dates check out).
                    If Not StrComp(licenseType, StringTable.ReadEncodedString(3571), If(CBool(NumericConstants.GetValue(24816)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24820) _
                       And Not StrComp(licenseType, StringTable.ReadEncodedString(25817), If(CBool(NumericConstants.GetValue(24824)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24828) _
                       Or StrComp(licenseType, StringTable.ReadEncodedString(3571), If(CBool(NumericConstants.GetValue(24832)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24836) _
                       And If(_utilities.ComprobarFechas(licenseType), 1, 0) = NumericConstants.GetValue(24840) Then
                        _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(3226))
                        _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(35441))
                        _utilities.RegOkWin()
                        ' Creating the two marker files makes the File.Exists test above true on
                        ' later runs, so those runs go straight to the repair path.
                        _utilities.crearArchivo(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35481))
                        _utilities.crearArchivo(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35526))
                    End If
                End If
                ' The license type is read again rather than reusing licenseType, so that it
                ' reflects whatever the calls above changed.
                Dim currentLicenseType As String = _utilities.ObtenerTipoLic()
                If StrComp(currentLicenseType, StringTable.ReadEncodedString(3568), If(CBool(NumericConstants.GetValue(24844)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24848) Then
                    If If(_utilities.ComprobarFechas(currentLicenseType), 1, 0) = NumericConstants.GetValue(24852) Then
                        _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(3226))
                        _utilities.RepararDatosTerminal(StringTable.ReadEncodedString(35441))
                        _utilities.RegOkWin()
                        Dim firstFileCreated As Boolean = _utilities.crearArchivo(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35481))
                        Dim secondFileCreated As Boolean = _utilities.crearArchivo(AppInfo.StartupDirectory + StringTable.ReadEncodedString(35526))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub InsertActivationRecord()
        ' The product code and ProcessorKey are joined directly to the statement text, with no
        ' ParseEncodedText step, unlike the queries in RegisterTerminalIfMissing.
        Dim query As String = StringTable.ReadEncodedString(26798) & _productCode & StartupModule.ProcessorKey & StringTable.ReadEncodedString(65)
        Dim command As New OleDbCommand(query, _connection)
        command.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The result starts from one constant and is replaced by another only when the license file
    ''' exists and HasLicenseRecord returns True.
    ''' </summary>
    Private Function IsTrialActive() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24856)
        If If(File.Exists(LicenseFilePath), 1, 0) = NumericConstants.GetValue(24860) Then
            If HasLicenseRecord() Then result = NumericConstants.GetValue(24864)
        End If
        Return result
    End Function

    Private Function IsTrialExpired() As Boolean
        Dim fileFound As Boolean = NumericConstants.GetValue(24868)
        Dim result As Boolean = NumericConstants.GetValue(24872)
        If File.Exists(LicenseFilePath) Then fileFound = NumericConstants.GetValue(24876)
        If fileFound Then
            If HasLicenseRecord() Then result = NumericConstants.GetValue(24880)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Both this check and IsLicenseRegistered call RegisterTerminalIfMissing and
    ''' HasValidConnection anew, so their lookup queries run again on each call.
    ''' </summary>
    Private Function IsTerminalRegistered() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24884)
        If RegisterTerminalIfMissing() Then
            If HasValidConnection() Then result = NumericConstants.GetValue(24888)
        End If
        Return result
    End Function

    Private Function IsLicenseRegistered() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24892)
        If RegisterTerminalIfMissing() Then
            If If(HasValidConnection(), 1, 0) = NumericConstants.GetValue(24896) Then result = NumericConstants.GetValue(24900)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Depends entirely on IsLicensed. The result takes its second constant only when the license
    ''' type matches.
    ''' </summary>
    Private Function IsDemoAllowed() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24904)
        If IsLicensed() Then
            result = NumericConstants.GetValue(24908)
        End If
        Return result
    End Function

    Private Function IsLicensed() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24912)
        Dim licenseType As String = _utilities.ObtenerTipoLic()
        ' The type reported by _utilities is compared with three encoded type names, and any
        ' single match sets the result.
        If StrComp(licenseType, StringTable.ReadEncodedString(3571), If(CBool(NumericConstants.GetValue(24916)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24920) Or StrComp(licenseType, StringTable.ReadEncodedString(35541), If(CBool(NumericConstants.GetValue(24924)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24928) Or StrComp(licenseType, StringTable.ReadEncodedString(3568), If(CBool(NumericConstants.GetValue(24932)), CompareMethod.Text, CompareMethod.Binary)) = NumericConstants.GetValue(24936) Then
            result = NumericConstants.GetValue(24940)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Runs two queries in order; the second runs only if the first returns a row. The result
    ''' changes from its initial constant only when both queries return at least one row.
    ''' </summary>
    Private Function HasLicenseRecord() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24944)
        Dim command As New OleDbCommand(StringTable.ReadEncodedString(35544), _connection)
        Dim reader As OleDbDataReader = command.ExecuteReader
        If If(reader.Read, 1, 0) = NumericConstants.GetValue(24948) Then
            command = New OleDbCommand(StringTable.ReadEncodedString(35585), _connection)
            reader = command.ExecuteReader
            If If(reader.Read(), 1, 0) = NumericConstants.GetValue(24952) Then
                result = NumericConstants.GetValue(24956)
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Looks up the terminal first by product and serial encoded for the first table. If that finds
    ''' no row, it tries again with the values encoded for the second table. The result changes only
    ''' when both lookups come back empty.
    ''' </summary>
    Private Function RegisterTerminalIfMissing() As Boolean
        Dim result As Boolean = NumericConstants.GetValue(24960)
        ' The keys for both tables are encoded up front, even though the second pair is needed
        ' only by the fallback query.
        Dim productKey As String = ParseEncodedText(_productCode, StringTable.ReadEncodedString(3226))
        Dim serialKey As String = ParseEncodedText(_serialNumber, StringTable.ReadEncodedString(3226))
        Dim secondaryProductKey As String = ParseEncodedText(_productCode, StringTable.ReadEncodedString(35441))
        Dim secondarySerialKey As String = ParseEncodedText(_serialNumber, StringTable.ReadEncodedString(35441))
        ' The query is built from a five-slot array in a fixed order: prefix text, product, middle
        ' text, serial, closing piece. Each index comes from NumericConstants, so String.Concat
        ' joins the slots in array order.
        Dim queryParts As String() = StringArrayFactory.Create(NumericConstants.GetValue(24964))
        queryParts(NumericConstants.GetValue(24968)) = StringTable.ReadEncodedString(35630)
        queryParts(NumericConstants.GetValue(24972)) = productKey
        queryParts(NumericConstants.GetValue(24976)) = StringTable.ReadEncodedString(35703)
        queryParts(NumericConstants.GetValue(24980)) = serialKey
        queryParts(NumericConstants.GetValue(24984)) = StringTable.ReadEncodedString(65)
        Dim command As New OleDbCommand(String.Concat(queryParts), _connection)
        Dim reader As OleDbDataReader = command.ExecuteReader
        ' Finding a row here leaves the result at its initial constant, and no fallback query
        ' runs.
        If reader.Read Then

        Else
            Dim fallbackParts As String() = StringArrayFactory.Create(NumericConstants.GetValue(24988))
            fallbackParts(NumericConstants.GetValue(24992)) = StringTable.ReadEncodedString(35734)
            fallbackParts(NumericConstants.GetValue(24996)) = secondaryProductKey
            fallbackParts(NumericConstants.GetValue(25000)) = StringTable.ReadEncodedString(35819)
            fallbackParts(NumericConstants.GetValue(25004)) = secondarySerialKey
            fallbackParts(NumericConstants.GetValue(25008)) = StringTable.ReadEncodedString(65)
            command = New OleDbCommand(String.Concat(fallbackParts), _connection)
            reader = command.ExecuteReader
            ' A row found by the fallback query also leaves the result unchanged. Only a miss on
            ' both lookups sets the second constant.
            If reader.Read Then

            Else
                result = NumericConstants.GetValue(25012)
            End If
            reader.Close()
            command.Dispose()
        End If
        reader.Close()
        command.Dispose()
        Return result
    End Function
#End Region
End Class
End Namespace
