Imports System.Data.OleDb

Namespace Licensing
Partial Friend Class LicenseManager

#Region "Nuevos sectores"
    Friend Sub StartSession()
        LogActivity(StringTable.ReadEncodedString(3226))
        LogActivity(StringTable.ReadEncodedString(35441))

        Me.ExportLicenseFile()
    End Sub

    Friend Sub RegisterTrialRecords()
        InsertActivationRecord(StringTable.ReadEncodedString(3226), NumericConstants.GetValue(25552))
        InsertActivationRecord(StringTable.ReadEncodedString(36288), NumericConstants.GetValue(25556))
        ' Export runs after both inserts so the exported file holds the new records.
        Me.ExportLicenseFile()
    End Sub
    ''' <summary>
    ''' Writes one record for the given permission, built as a single SQL statement and run on
    ''' _connection, which must already be open.
    ''' </summary>
    Private Sub InsertActivationRecord(ByVal Privilegio As String, Optional ByVal dias As Integer = 120)
        Dim sql As String
        Dim Descripcion As String = ""
        Dim upd As String = ""
        Dim fecha As String = ""
        Dim Selectpermiso As String = ""
        Dim CrearPermiso As String = ""
        ' Expiry is the installation date plus dias; for example, 120 days after an installation
        ' on day 0 gives day 120.
        Dim vFechaAlta As Date = _utilities.obtenerF_Instalacion().AddDays(dias)
        Dim vCia As String = _serialNumber
        ' If Privilegio matches neither case, Descripcion, upd, fecha and both conditions stay
        ' empty, yet the statement is still built and run.
        Select Case UCase(Privilegio)
            Case StringTable.ReadEncodedString(35858)
                Descripcion = StringTable.ReadEncodedString(36305)
                upd = StringTable.ReadEncodedString(36334)
                fecha = StringTable.ReadEncodedString(36367)
                Selectpermiso = ParseEncodedText(_productCode, Privilegio)
                CrearPermiso = ParseEncodedText(_serialNumber, Privilegio)
            Case StringTable.ReadEncodedString(35871)
                Descripcion = StringTable.ReadEncodedString(36400)
                upd = StringTable.ReadEncodedString(36437)
                fecha = StringTable.ReadEncodedString(36478)
                Selectpermiso = ParseEncodedText(_productCode, Privilegio)
                CrearPermiso = ParseEncodedText(_serialNumber, Privilegio)
        End Select
        '--------------
        Dim Update_Select As String = BuildLicenseToken(StringTable.ReadEncodedString(3571), Privilegio)

        sql = String.Concat(StringTable.ReadEncodedString(36519), Privilegio, StringTable.ReadEncodedString(36564))
        ' Each stored value goes through ParseEncodedText or BuildLicenseToken together with
        ' Privilegio, so the same input gives different stored text for each permission.
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36601), ParseEncodedText(FormatDateCode(Now), Privilegio), StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36615), ParseEncodedText(FormatDateCode(vFechaAlta), Privilegio), StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36622), Update_Select, StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36629), ParseEncodedText(FormatDateCode(Now), Privilegio), StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36636), ParseEncodedText(_productCode, Privilegio), StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36645), BuildLicenseToken(StringTable.ReadEncodedString(14490), Privilegio), StringTable.ReadEncodedString(36608))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36654), ParseEncodedText(_serialNumber, Privilegio), StringTable.ReadEncodedString(36608))
        ' The counter is the stored value for this permission plus a fixed step, written as text.
        Dim Contador As String = CStr(ReadStoredValue(Privilegio) + NumericConstants.GetValue(25736))
        sql = String.Concat(sql, Descripcion, StringTable.ReadEncodedString(36663), Contador, StringTable.ReadEncodedString(36672))
        sql = String.Concat(sql, StringTable.ReadEncodedString(36677), upd, StringTable.ReadEncodedString(36690), Selectpermiso, StringTable.ReadEncodedString(36695), fecha, StringTable.ReadEncodedString(36690), CrearPermiso, StringTable.ReadEncodedString(65))
        Dim dcs As New OleDbCommand(sql, _connection)
        Dim Filas As Integer = dcs.ExecuteNonQuery()
        dcs.Dispose()
    End Sub
#End Region

End Class
End Namespace
