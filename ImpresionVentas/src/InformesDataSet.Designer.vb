Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of InformesRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddInformesRow( _
                    ByVal Texto1 As String,  _
                    ByVal Texto2 As String,  _
                    ByVal Texto3 As String,  _
                    ByVal Texto4 As String,  _
                    ByVal Texto5 As String,  _
                    ByVal Texto6 As String,  _
                    ByVal Texto7 As String,  _
                    ByVal Texto8 As String,  _
                    ByVal Texto9 As String,  _
                    ByVal Texto10 As String,  _
                    ByVal Texto11 As String,  _
                    ByVal Texto12 As String,  _
                    ByVal Texto13 As String,  _
                    ByVal Texto14 As String,  _
                    ByVal Texto15 As String,  _
                    ByVal Texto16 As String,  _
                    ByVal Texto17 As String,  _
                    ByVal Texto18 As String,  _
                    ByVal Texto19 As String,  _
                    ByVal Texto20 As String,  _
                    ByVal Numerico1 As Double,  _
                    ByVal Numerico2 As Double,  _
                    ByVal Numerico3 As Double,  _
                    ByVal Numerico4 As Double,  _
                    ByVal Numerico5 As Double,  _
                    ByVal Numerico6 As Double,  _
                    ByVal Numerico7 As Double,  _
                    ByVal Numerico8 As Double,  _
                    ByVal Numerico9 As Double,  _
                    ByVal Numerico10 As Double,  _
                    ByVal Numerico11 As Double,  _
                    ByVal Numerico12 As Double,  _
                    ByVal Numerico13 As Double,  _
                    ByVal Numerico14 As Double,  _
                    ByVal Numerico15 As Double,  _
                    ByVal Numerico16 As Double,  _
                    ByVal Numerico17 As Double,  _
                    ByVal Numerico18 As Double,  _
                    ByVal Numerico19 As Double,  _
                    ByVal Numerico20 As Double,  _
                    ByVal Memo1 As String,  _
                    ByVal Fecha1 As Date,  _
                    ByVal Fecha2 As Date,  _
                    ByVal Fecha3 As Date,  _
                    ByVal Fecha4 As Date,  _
                    ByVal Fecha5 As Date,  _
                    ByVal Numerico21 As Double,  _
                    ByVal Numerico22 As Double,  _
                    ByVal Texto21 As String,  _
                    ByVal Texto22 As String,  _
                    ByVal Texto23 As String,  _
                    ByVal Texto24 As String,  _
                    ByVal Texto25 As String,  _
                    ByVal Texto26 As String,  _
                    ByVal Texto27 As String,  _
                    ByVal Texto28 As String,  _
                    ByVal Texto29 As String,  _
                    ByVal Texto30 As String,  _
                    ByVal Texto31 As String,  _
                    ByVal Texto32 As String,  _
                    ByVal Texto33 As String,  _
                    ByVal Texto34 As String,  _
                    ByVal Texto35 As String,  _
                    ByVal Memo2 As String,  _
                    ByVal Memo3 As String,  _
                    ByVal Memo4 As String,  _
                    ByVal Memo5 As String,  _
                    ByVal Entero1 As Double,  _
                    ByVal Entero2 As Double,  _
                    ByVal Entero3 As Double,  _
                    ByVal Doble1 As Double,  _
                    ByVal Doble2 As Double,  _
                    ByVal texto36 As String,  _
                    ByVal texto37 As String,  _
                    ByVal texto38 As String,  _
                    ByVal texto39 As String,  _
                    ByVal texto40 As String,  _
                    ByVal texto41 As String,  _
                    ByVal texto42 As String,  _
                    ByVal texto43 As String,  _
                    ByVal texto44 As String,  _
                    ByVal texto45 As String,  _
                    ByVal Texto46 As String,  _
                    ByVal Texto47 As String,  _
                    ByVal Texto48 As String,  _
                    ByVal Texto49 As String,  _
                    ByVal Texto50 As String,  _
                    ByVal Texto51 As String,  _
                    ByVal Texto52 As String,  _
                    ByVal Texto53 As String,  _
                    ByVal Texto54 As String,  _
                    ByVal Texto55 As String,  _
                    ByVal Texto56 As String,  _
                    ByVal Texto57 As String,  _
                    ByVal Texto58 As String,  _
                    ByVal Texto59 As String,  _
                    ByVal Texto60 As String,  _
                    ByVal Texto61 As String,  _
                    ByVal Texto62 As String,  _
                    ByVal Texto63 As String,  _
                    ByVal Texto64 As String,  _
                    ByVal Texto65 As String,  _
                    ByVal Texto66 As String,  _
                    ByVal Texto67 As String,  _
                    ByVal Texto68 As String,  _
                    ByVal Texto69 As String,  _
                    ByVal Texto70 As String,  _
                    ByVal Texto71 As String,  _
                    ByVal Texto72 As String,  _
                    ByVal Texto73 As String,  _
                    ByVal Texto74 As String,  _
                    ByVal Texto75 As String) As InformesRow
            Dim rowInformesRow As InformesRow = CType(Me.NewRow,InformesRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Texto1, Texto2, Texto3, Texto4, Texto5, Texto6, Texto7, Texto8, Texto9, Texto10, Texto11, Texto12, Texto13, Texto14, Texto15, Texto16, Texto17, Texto18, Texto19, Texto20, Numerico1, Numerico2, Numerico3, Numerico4, Numerico5, Numerico6, Numerico7, Numerico8, Numerico9, Numerico10, Numerico11, Numerico12, Numerico13, Numerico14, Numerico15, Numerico16, Numerico17, Numerico18, Numerico19, Numerico20, Memo1, Fecha1, Fecha2, Fecha3, Fecha4, Fecha5, Numerico21, Numerico22, Texto21, Texto22, Texto23, Texto24, Texto25, Texto26, Texto27, Texto28, Texto29, Texto30, Texto31, Texto32, Texto33, Texto34, Texto35, Memo2, Memo3, Memo4, Memo5, Entero1, Entero2, Entero3, Doble1, Doble2, texto36, texto37, texto38, texto39, texto40, texto41, texto42, texto43, texto44, texto45, Texto46, Texto47, Texto48, Texto49, Texto50, Texto51, Texto52, Texto53, Texto54, Texto55, Texto56, Texto57, Texto58, Texto59, Texto60, Texto61, Texto62, Texto63, Texto64, Texto65, Texto66, Texto67, Texto68, Texto69, Texto70, Texto71, Texto72, Texto73, Texto74, Texto75}
            rowInformesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowInformesRow)
            Return rowInformesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As InformesDataTable = CType(MyBase.Clone,InformesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New InformesDataTable()
        End Function
        
    End Class
    
End Class
