Namespace Licensing
Partial Friend Class LicenseManager
    ''' <summary>
    ''' True only when _connection exists and is open; AndAlso skips the State check when it is
    ''' Nothing.
    ''' </summary>
    Private Function HasValidConnection() As Boolean
        Return _connection IsNot Nothing AndAlso _connection.State = ConnectionState.Open
    End Function
End Class
End Namespace
