Imports System.Data.SqlClient

Partial Public Class Frm_Principal

End Class
