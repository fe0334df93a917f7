Imports System.Data.SqlClient
Partial Public Class frmRecuperar

End Class
