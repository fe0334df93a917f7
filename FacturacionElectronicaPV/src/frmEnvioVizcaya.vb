''' <summary>
''' Declares an empty form class with no members or behaviour.
''' </summary>
Public Class frmEnvioVizcaya

End Class
