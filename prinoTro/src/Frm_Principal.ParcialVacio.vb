Imports ConexionBD.ConectionBD
Imports System.Data.SqlClient
Imports Utilidades

Partial Public Class frm_Principal

End Class
