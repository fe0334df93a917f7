Option Strict Off
Option Explicit On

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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitializeColumns()
            Me.columnTexto1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74708))
            Me.columnTexto2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74721))
            Me.columnTexto3 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74734))
            Me.columnTexto4 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74747))
            Me.columnTexto5 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74760))
            Me.columnTexto6 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74773))
            Me.columnTexto7 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74786))
            Me.columnTexto8 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74799))
            Me.columnTexto9 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74812))
            Me.columnTexto10 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74825))
            Me.columnTexto11 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74840))
            Me.columnTexto12 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74855))
            Me.columnTexto13 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74870))
            Me.columnTexto14 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74885))
            Me.columnTexto15 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74900))
            Me.columnTexto16 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74915))
            Me.columnTexto17 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74930))
            Me.columnTexto18 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74945))
            Me.columnTexto19 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74960))
            Me.columnTexto20 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74975))
            Me.columnNumerico1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(74990))
            Me.columnNumerico2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75009))
            Me.columnNumerico3 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75028))
            Me.columnNumerico4 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75047))
            Me.columnNumerico5 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75066))
            Me.columnNumerico6 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75085))
            Me.columnNumerico7 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75104))
            Me.columnNumerico8 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75123))
            Me.columnNumerico9 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75142))
            Me.columnNumerico10 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75161))
            Me.columnNumerico11 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75182))
            Me.columnNumerico12 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75203))
            Me.columnNumerico13 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75224))
            Me.columnNumerico14 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75245))
            Me.columnNumerico15 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75266))
            Me.columnNumerico16 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75287))
            Me.columnNumerico17 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75308))
            Me.columnNumerico18 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75329))
            Me.columnNumerico19 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75350))
            Me.columnNumerico20 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75371))
            Me.columnMemo1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75392))
            Me.columnFecha1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75403))
            Me.columnFecha2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75416))
            Me.columnFecha3 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75429))
            Me.columnFecha4 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75442))
            Me.columnFecha5 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75455))
            Me.columnNumerico21 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75468))
            Me.columnNumerico22 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75489))
            Me.columnTexto21 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75510))
            Me.columnTexto22 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75525))
            Me.columnTexto23 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75540))
            Me.columnTexto24 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75555))
            Me.columnTexto25 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75570))
            Me.columnTexto26 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75585))
            Me.columnTexto27 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75600))
            Me.columnTexto28 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75615))
            Me.columnTexto29 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75630))
            Me.columnTexto30 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75645))
            Me.columnTexto31 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75660))
            Me.columnTexto32 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75675))
            Me.columnTexto33 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75690))
            Me.columnTexto34 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75705))
            Me.columnTexto35 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75720))
            Me.columnMemo2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75735))
            Me.columnMemo3 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75746))
            Me.columnMemo4 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75757))
            Me.columnMemo5 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75768))
            Me.columnEntero1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75779))
            Me.columnEntero2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75794))
            Me.columnEntero3 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75809))
            Me.columnDoble1 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75824))
            Me.columnDoble2 = MyBase.Columns(Global.Accessors.ColumnNameResolver.GetColumnName(75837))
        End Sub
    End Class
    
End Class
