Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformes2DataTable
        Inherits Global.System.Data.TypedTableBase(Of SubInformes2Row)
        
        Private columnTexto1 As Global.System.Data.DataColumn
        
        Private columnTexto2 As Global.System.Data.DataColumn
        
        Private columnTexto3 As Global.System.Data.DataColumn
        
        Private columnTexto4 As Global.System.Data.DataColumn
        
        Private columnTexto5 As Global.System.Data.DataColumn
        
        Private columnTexto6 As Global.System.Data.DataColumn
        
        Private columnTexto7 As Global.System.Data.DataColumn
        
        Private columnTexto8 As Global.System.Data.DataColumn
        
        Private columnTexto9 As Global.System.Data.DataColumn
        
        Private columnTexto10 As Global.System.Data.DataColumn
        
        Private columnTexto11 As Global.System.Data.DataColumn
        
        Private columnTexto12 As Global.System.Data.DataColumn
        
        Private columnTexto13 As Global.System.Data.DataColumn
        
        Private columnTexto14 As Global.System.Data.DataColumn
        
        Private columnTexto15 As Global.System.Data.DataColumn
        
        Private columnTexto16 As Global.System.Data.DataColumn
        
        Private columnTexto17 As Global.System.Data.DataColumn
        
        Private columnTexto18 As Global.System.Data.DataColumn
        
        Private columnTexto19 As Global.System.Data.DataColumn
        
        Private columnTexto20 As Global.System.Data.DataColumn
        
        Private columnNumerico1 As Global.System.Data.DataColumn
        
        Private columnNumerico2 As Global.System.Data.DataColumn
        
        Private columnNumerico3 As Global.System.Data.DataColumn
        
        Private columnNumerico4 As Global.System.Data.DataColumn
        
        Private columnNumerico5 As Global.System.Data.DataColumn
        
        Private columnNumerico6 As Global.System.Data.DataColumn
        
        Private columnNumerico7 As Global.System.Data.DataColumn
        
        Private columnNumerico8 As Global.System.Data.DataColumn
        
        Private columnNumerico9 As Global.System.Data.DataColumn
        
        Private columnNumerico10 As Global.System.Data.DataColumn
        
        Private columnNumerico11 As Global.System.Data.DataColumn
        
        Private columnNumerico12 As Global.System.Data.DataColumn
        
        Private columnNumerico13 As Global.System.Data.DataColumn
        
        Private columnNumerico14 As Global.System.Data.DataColumn
        
        Private columnNumerico15 As Global.System.Data.DataColumn
        
        Private columnNumerico16 As Global.System.Data.DataColumn
        
        Private columnNumerico17 As Global.System.Data.DataColumn
        
        Private columnNumerico18 As Global.System.Data.DataColumn
        
        Private columnNumerico19 As Global.System.Data.DataColumn
        
        Private columnNumerico20 As Global.System.Data.DataColumn
        
        Private columnMemo1 As Global.System.Data.DataColumn
        
        Private columnFecha1 As Global.System.Data.DataColumn
        
        Private columnFecha2 As Global.System.Data.DataColumn
        
        Private columnFecha3 As Global.System.Data.DataColumn
        
        Private columnFecha4 As Global.System.Data.DataColumn
        
        Private columnFecha5 As Global.System.Data.DataColumn
        
        Private columnNumerico21 As Global.System.Data.DataColumn
        
        Private columnNumerico22 As Global.System.Data.DataColumn
        
        Private columnTexto21 As Global.System.Data.DataColumn
        
        Private columnTexto22 As Global.System.Data.DataColumn
        
        Private columnTexto23 As Global.System.Data.DataColumn
        
        Private columnTexto24 As Global.System.Data.DataColumn
        
        Private columnTexto25 As Global.System.Data.DataColumn
        
        Private columnTexto26 As Global.System.Data.DataColumn
        
        Private columnTexto27 As Global.System.Data.DataColumn
        
        Private columnTexto28 As Global.System.Data.DataColumn
        
        Private columnTexto29 As Global.System.Data.DataColumn
        
        Private columnTexto30 As Global.System.Data.DataColumn
        
        Private columnTexto31 As Global.System.Data.DataColumn
        
        Private columnTexto32 As Global.System.Data.DataColumn
        
        Private columnTexto33 As Global.System.Data.DataColumn
        
        Private columnTexto34 As Global.System.Data.DataColumn
        
        Private columnTexto35 As Global.System.Data.DataColumn
        
        Private columnMemo2 As Global.System.Data.DataColumn
        
        Private columnMemo3 As Global.System.Data.DataColumn
        
        Private columnMemo4 As Global.System.Data.DataColumn
        
        Private columnMemo5 As Global.System.Data.DataColumn
        
        Private columnEntero1 As Global.System.Data.DataColumn
        
        Private columnEntero2 As Global.System.Data.DataColumn
        
        Private columnEntero3 As Global.System.Data.DataColumn
        
        Private columnDoble1 As Global.System.Data.DataColumn
        
        Private columnDoble2 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTexto1 = MyBase.Columns("Texto1")
            Me.columnTexto2 = MyBase.Columns("Texto2")
            Me.columnTexto3 = MyBase.Columns("Texto3")
            Me.columnTexto4 = MyBase.Columns("Texto4")
            Me.columnTexto5 = MyBase.Columns("Texto5")
            Me.columnTexto6 = MyBase.Columns("Texto6")
            Me.columnTexto7 = MyBase.Columns("Texto7")
            Me.columnTexto8 = MyBase.Columns("Texto8")
            Me.columnTexto9 = MyBase.Columns("Texto9")
            Me.columnTexto10 = MyBase.Columns("Texto10")
            Me.columnTexto11 = MyBase.Columns("Texto11")
            Me.columnTexto12 = MyBase.Columns("Texto12")
            Me.columnTexto13 = MyBase.Columns("Texto13")
            Me.columnTexto14 = MyBase.Columns("Texto14")
            Me.columnTexto15 = MyBase.Columns("Texto15")
            Me.columnTexto16 = MyBase.Columns("Texto16")
            Me.columnTexto17 = MyBase.Columns("Texto17")
            Me.columnTexto18 = MyBase.Columns("Texto18")
            Me.columnTexto19 = MyBase.Columns("Texto19")
            Me.columnTexto20 = MyBase.Columns("Texto20")
            Me.columnNumerico1 = MyBase.Columns("Numerico1")
            Me.columnNumerico2 = MyBase.Columns("Numerico2")
            Me.columnNumerico3 = MyBase.Columns("Numerico3")
            Me.columnNumerico4 = MyBase.Columns("Numerico4")
            Me.columnNumerico5 = MyBase.Columns("Numerico5")
            Me.columnNumerico6 = MyBase.Columns("Numerico6")
            Me.columnNumerico7 = MyBase.Columns("Numerico7")
            Me.columnNumerico8 = MyBase.Columns("Numerico8")
            Me.columnNumerico9 = MyBase.Columns("Numerico9")
            Me.columnNumerico10 = MyBase.Columns("Numerico10")
            Me.columnNumerico11 = MyBase.Columns("Numerico11")
            Me.columnNumerico12 = MyBase.Columns("Numerico12")
            Me.columnNumerico13 = MyBase.Columns("Numerico13")
            Me.columnNumerico14 = MyBase.Columns("Numerico14")
            Me.columnNumerico15 = MyBase.Columns("Numerico15")
            Me.columnNumerico16 = MyBase.Columns("Numerico16")
            Me.columnNumerico17 = MyBase.Columns("Numerico17")
            Me.columnNumerico18 = MyBase.Columns("Numerico18")
            Me.columnNumerico19 = MyBase.Columns("Numerico19")
            Me.columnNumerico20 = MyBase.Columns("Numerico20")
            Me.columnMemo1 = MyBase.Columns("Memo1")
            Me.columnFecha1 = MyBase.Columns("Fecha1")
            Me.columnFecha2 = MyBase.Columns("Fecha2")
            Me.columnFecha3 = MyBase.Columns("Fecha3")
            Me.columnFecha4 = MyBase.Columns("Fecha4")
            Me.columnFecha5 = MyBase.Columns("Fecha5")
            Me.columnNumerico21 = MyBase.Columns("Numerico21")
            Me.columnNumerico22 = MyBase.Columns("Numerico22")
            Me.columnTexto21 = MyBase.Columns("Texto21")
            Me.columnTexto22 = MyBase.Columns("Texto22")
            Me.columnTexto23 = MyBase.Columns("Texto23")
            Me.columnTexto24 = MyBase.Columns("Texto24")
            Me.columnTexto25 = MyBase.Columns("Texto25")
            Me.columnTexto26 = MyBase.Columns("Texto26")
            Me.columnTexto27 = MyBase.Columns("Texto27")
            Me.columnTexto28 = MyBase.Columns("Texto28")
            Me.columnTexto29 = MyBase.Columns("Texto29")
            Me.columnTexto30 = MyBase.Columns("Texto30")
            Me.columnTexto31 = MyBase.Columns("Texto31")
            Me.columnTexto32 = MyBase.Columns("Texto32")
            Me.columnTexto33 = MyBase.Columns("Texto33")
            Me.columnTexto34 = MyBase.Columns("Texto34")
            Me.columnTexto35 = MyBase.Columns("Texto35")
            Me.columnMemo2 = MyBase.Columns("Memo2")
            Me.columnMemo3 = MyBase.Columns("Memo3")
            Me.columnMemo4 = MyBase.Columns("Memo4")
            Me.columnMemo5 = MyBase.Columns("Memo5")
            Me.columnEntero1 = MyBase.Columns("Entero1")
            Me.columnEntero2 = MyBase.Columns("Entero2")
            Me.columnEntero3 = MyBase.Columns("Entero3")
            Me.columnDoble1 = MyBase.Columns("Doble1")
            Me.columnDoble2 = MyBase.Columns("Doble2")
        End Sub
        
    End Class
    
End Class
