Imports System.Data.SqlClient
Public Class frmRecuperar

End Class
