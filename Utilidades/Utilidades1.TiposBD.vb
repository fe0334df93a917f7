''' <summary>
''' Kinds of database the till's closing report (030) names when it opens the program's master file:
''' the master is opened with no client or shop filter.
''' </summary>
Partial Public Class Utilidades1

    Public Enum E_TipoBD
        DBC = 0
    End Enum

    ''' <summary>The shop filter of a connection that the program builds for itself (none).</summary>
    Public Const constructor As Integer = 0

End Class
