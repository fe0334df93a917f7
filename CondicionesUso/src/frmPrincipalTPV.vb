Imports System.Data.OleDb
''' <summary>
''' The conditions of use as the TPV edition opens them (Inicio, AcercaDe): the same window as
''' frmPrincipalSolver.
''' </summary>
Public Class frmPrincipalTPV
    Inherits frmPrincipalSolver

    Sub New(ByVal _con As OleDbConnection)
        MyBase.New(_con)
    End Sub
End Class
