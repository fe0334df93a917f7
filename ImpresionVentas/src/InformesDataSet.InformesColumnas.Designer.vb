Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of InformesRow)
        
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
        
        Private columntexto36 As Global.System.Data.DataColumn
        
        Private columntexto37 As Global.System.Data.DataColumn
        
        Private columntexto38 As Global.System.Data.DataColumn
        
        Private columntexto39 As Global.System.Data.DataColumn
        
        Private columntexto40 As Global.System.Data.DataColumn
        
        Private columntexto41 As Global.System.Data.DataColumn
        
        Private columntexto42 As Global.System.Data.DataColumn
        
        Private columntexto43 As Global.System.Data.DataColumn
        
        Private columntexto44 As Global.System.Data.DataColumn
        
        Private columntexto45 As Global.System.Data.DataColumn
        
        Private columnTexto46 As Global.System.Data.DataColumn
        
        Private columnTexto47 As Global.System.Data.DataColumn
        
        Private columnTexto48 As Global.System.Data.DataColumn
        
        Private columnTexto49 As Global.System.Data.DataColumn
        
        Private columnTexto50 As Global.System.Data.DataColumn
        
        Private columnTexto51 As Global.System.Data.DataColumn
        
        Private columnTexto52 As Global.System.Data.DataColumn
        
        Private columnTexto53 As Global.System.Data.DataColumn
        
        Private columnTexto54 As Global.System.Data.DataColumn
        
        Private columnTexto55 As Global.System.Data.DataColumn
        
        Private columnTexto56 As Global.System.Data.DataColumn
        
        Private columnTexto57 As Global.System.Data.DataColumn
        
        Private columnTexto58 As Global.System.Data.DataColumn
        
        Private columnTexto59 As Global.System.Data.DataColumn
        
        Private columnTexto60 As Global.System.Data.DataColumn
        
        Private columnTexto61 As Global.System.Data.DataColumn
        
        Private columnTexto62 As Global.System.Data.DataColumn
        
        Private columnTexto63 As Global.System.Data.DataColumn
        
        Private columnTexto64 As Global.System.Data.DataColumn
        
        Private columnTexto65 As Global.System.Data.DataColumn
        
        Private columnTexto66 As Global.System.Data.DataColumn
        
        Private columnTexto67 As Global.System.Data.DataColumn
        
        Private columnTexto68 As Global.System.Data.DataColumn
        
        Private columnTexto69 As Global.System.Data.DataColumn
        
        Private columnTexto70 As Global.System.Data.DataColumn
        
        Private columnTexto71 As Global.System.Data.DataColumn
        
        Private columnTexto72 As Global.System.Data.DataColumn
        
        Private columnTexto73 As Global.System.Data.DataColumn
        
        Private columnTexto74 As Global.System.Data.DataColumn
        
        Private columnTexto75 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTexto1 = MyBase.Columns(Global.Lookups.StringTable.GetString(67556))
            Me.columnTexto2 = MyBase.Columns(Global.Lookups.StringTable.GetString(67569))
            Me.columnTexto3 = MyBase.Columns(Global.Lookups.StringTable.GetString(67582))
            Me.columnTexto4 = MyBase.Columns(Global.Lookups.StringTable.GetString(67595))
            Me.columnTexto5 = MyBase.Columns(Global.Lookups.StringTable.GetString(67608))
            Me.columnTexto6 = MyBase.Columns(Global.Lookups.StringTable.GetString(67621))
            Me.columnTexto7 = MyBase.Columns(Global.Lookups.StringTable.GetString(67634))
            Me.columnTexto8 = MyBase.Columns(Global.Lookups.StringTable.GetString(67647))
            Me.columnTexto9 = MyBase.Columns(Global.Lookups.StringTable.GetString(67660))
            Me.columnTexto10 = MyBase.Columns(Global.Lookups.StringTable.GetString(67673))
            Me.columnTexto11 = MyBase.Columns(Global.Lookups.StringTable.GetString(67688))
            Me.columnTexto12 = MyBase.Columns(Global.Lookups.StringTable.GetString(67703))
            Me.columnTexto13 = MyBase.Columns(Global.Lookups.StringTable.GetString(67718))
            Me.columnTexto14 = MyBase.Columns(Global.Lookups.StringTable.GetString(67733))
            Me.columnTexto15 = MyBase.Columns(Global.Lookups.StringTable.GetString(67748))
            Me.columnTexto16 = MyBase.Columns(Global.Lookups.StringTable.GetString(67763))
            Me.columnTexto17 = MyBase.Columns(Global.Lookups.StringTable.GetString(67778))
            Me.columnTexto18 = MyBase.Columns(Global.Lookups.StringTable.GetString(67793))
            Me.columnTexto19 = MyBase.Columns(Global.Lookups.StringTable.GetString(67808))
            Me.columnTexto20 = MyBase.Columns(Global.Lookups.StringTable.GetString(67823))
            Me.columnNumerico1 = MyBase.Columns(Global.Lookups.StringTable.GetString(67838))
            Me.columnNumerico2 = MyBase.Columns(Global.Lookups.StringTable.GetString(67857))
            Me.columnNumerico3 = MyBase.Columns(Global.Lookups.StringTable.GetString(67876))
            Me.columnNumerico4 = MyBase.Columns(Global.Lookups.StringTable.GetString(67895))
            Me.columnNumerico5 = MyBase.Columns(Global.Lookups.StringTable.GetString(67914))
            Me.columnNumerico6 = MyBase.Columns(Global.Lookups.StringTable.GetString(67933))
            Me.columnNumerico7 = MyBase.Columns(Global.Lookups.StringTable.GetString(67952))
            Me.columnNumerico8 = MyBase.Columns(Global.Lookups.StringTable.GetString(67971))
            Me.columnNumerico9 = MyBase.Columns(Global.Lookups.StringTable.GetString(67990))
            Me.columnNumerico10 = MyBase.Columns(Global.Lookups.StringTable.GetString(68009))
            Me.columnNumerico11 = MyBase.Columns(Global.Lookups.StringTable.GetString(68030))
            Me.columnNumerico12 = MyBase.Columns(Global.Lookups.StringTable.GetString(68051))
            Me.columnNumerico13 = MyBase.Columns(Global.Lookups.StringTable.GetString(68072))
            Me.columnNumerico14 = MyBase.Columns(Global.Lookups.StringTable.GetString(68093))
            Me.columnNumerico15 = MyBase.Columns(Global.Lookups.StringTable.GetString(68114))
            Me.columnNumerico16 = MyBase.Columns(Global.Lookups.StringTable.GetString(68135))
            Me.columnNumerico17 = MyBase.Columns(Global.Lookups.StringTable.GetString(68156))
            Me.columnNumerico18 = MyBase.Columns(Global.Lookups.StringTable.GetString(68177))
            Me.columnNumerico19 = MyBase.Columns(Global.Lookups.StringTable.GetString(68198))
            Me.columnNumerico20 = MyBase.Columns(Global.Lookups.StringTable.GetString(68219))
            Me.columnMemo1 = MyBase.Columns(Global.Lookups.StringTable.GetString(68240))
            Me.columnFecha1 = MyBase.Columns(Global.Lookups.StringTable.GetString(68251))
            Me.columnFecha2 = MyBase.Columns(Global.Lookups.StringTable.GetString(68264))
            Me.columnFecha3 = MyBase.Columns(Global.Lookups.StringTable.GetString(68277))
            Me.columnFecha4 = MyBase.Columns(Global.Lookups.StringTable.GetString(68290))
            Me.columnFecha5 = MyBase.Columns(Global.Lookups.StringTable.GetString(68303))
            Me.columnNumerico21 = MyBase.Columns(Global.Lookups.StringTable.GetString(68316))
            Me.columnNumerico22 = MyBase.Columns(Global.Lookups.StringTable.GetString(68337))
            Me.columnTexto21 = MyBase.Columns(Global.Lookups.StringTable.GetString(68358))
            Me.columnTexto22 = MyBase.Columns(Global.Lookups.StringTable.GetString(68373))
            Me.columnTexto23 = MyBase.Columns(Global.Lookups.StringTable.GetString(68388))
            Me.columnTexto24 = MyBase.Columns(Global.Lookups.StringTable.GetString(68403))
            Me.columnTexto25 = MyBase.Columns(Global.Lookups.StringTable.GetString(68418))
            Me.columnTexto26 = MyBase.Columns(Global.Lookups.StringTable.GetString(68433))
            Me.columnTexto27 = MyBase.Columns(Global.Lookups.StringTable.GetString(68448))
            Me.columnTexto28 = MyBase.Columns(Global.Lookups.StringTable.GetString(68463))
            Me.columnTexto29 = MyBase.Columns(Global.Lookups.StringTable.GetString(68478))
            Me.columnTexto30 = MyBase.Columns(Global.Lookups.StringTable.GetString(68493))
            Me.columnTexto31 = MyBase.Columns(Global.Lookups.StringTable.GetString(68508))
            Me.columnTexto32 = MyBase.Columns(Global.Lookups.StringTable.GetString(68523))
            Me.columnTexto33 = MyBase.Columns(Global.Lookups.StringTable.GetString(68538))
            Me.columnTexto34 = MyBase.Columns(Global.Lookups.StringTable.GetString(68553))
            Me.columnTexto35 = MyBase.Columns(Global.Lookups.StringTable.GetString(68568))
            Me.columnMemo2 = MyBase.Columns(Global.Lookups.StringTable.GetString(68583))
            Me.columnMemo3 = MyBase.Columns(Global.Lookups.StringTable.GetString(68594))
            Me.columnMemo4 = MyBase.Columns(Global.Lookups.StringTable.GetString(68605))
            Me.columnMemo5 = MyBase.Columns(Global.Lookups.StringTable.GetString(68616))
            Me.columnEntero1 = MyBase.Columns(Global.Lookups.StringTable.GetString(68627))
            Me.columnEntero2 = MyBase.Columns(Global.Lookups.StringTable.GetString(68642))
            Me.columnEntero3 = MyBase.Columns(Global.Lookups.StringTable.GetString(68657))
            Me.columnDoble1 = MyBase.Columns(Global.Lookups.StringTable.GetString(68672))
            Me.columnDoble2 = MyBase.Columns(Global.Lookups.StringTable.GetString(68685))
            Me.columntexto36 = MyBase.Columns(Global.Lookups.StringTable.GetString(68698))
            Me.columntexto37 = MyBase.Columns(Global.Lookups.StringTable.GetString(68713))
            Me.columntexto38 = MyBase.Columns(Global.Lookups.StringTable.GetString(68728))
            Me.columntexto39 = MyBase.Columns(Global.Lookups.StringTable.GetString(68743))
            Me.columntexto40 = MyBase.Columns(Global.Lookups.StringTable.GetString(68758))
            Me.columntexto41 = MyBase.Columns(Global.Lookups.StringTable.GetString(68773))
            Me.columntexto42 = MyBase.Columns(Global.Lookups.StringTable.GetString(68788))
            Me.columntexto43 = MyBase.Columns(Global.Lookups.StringTable.GetString(68803))
            Me.columntexto44 = MyBase.Columns(Global.Lookups.StringTable.GetString(68818))
            Me.columntexto45 = MyBase.Columns(Global.Lookups.StringTable.GetString(68833))
            Me.columnTexto46 = MyBase.Columns(Global.Lookups.StringTable.GetString(68848))
            Me.columnTexto47 = MyBase.Columns(Global.Lookups.StringTable.GetString(68863))
            Me.columnTexto48 = MyBase.Columns(Global.Lookups.StringTable.GetString(68878))
            Me.columnTexto49 = MyBase.Columns(Global.Lookups.StringTable.GetString(68893))
            Me.columnTexto50 = MyBase.Columns(Global.Lookups.StringTable.GetString(68908))
            Me.columnTexto51 = MyBase.Columns(Global.Lookups.StringTable.GetString(68923))
            Me.columnTexto52 = MyBase.Columns(Global.Lookups.StringTable.GetString(68938))
            Me.columnTexto53 = MyBase.Columns(Global.Lookups.StringTable.GetString(68953))
            Me.columnTexto54 = MyBase.Columns(Global.Lookups.StringTable.GetString(68968))
            Me.columnTexto55 = MyBase.Columns(Global.Lookups.StringTable.GetString(68983))
            Me.columnTexto56 = MyBase.Columns(Global.Lookups.StringTable.GetString(68998))
            Me.columnTexto57 = MyBase.Columns(Global.Lookups.StringTable.GetString(69013))
            Me.columnTexto58 = MyBase.Columns(Global.Lookups.StringTable.GetString(69028))
            Me.columnTexto59 = MyBase.Columns(Global.Lookups.StringTable.GetString(69043))
            Me.columnTexto60 = MyBase.Columns(Global.Lookups.StringTable.GetString(69058))
            Me.columnTexto61 = MyBase.Columns(Global.Lookups.StringTable.GetString(69073))
            Me.columnTexto62 = MyBase.Columns(Global.Lookups.StringTable.GetString(69088))
            Me.columnTexto63 = MyBase.Columns(Global.Lookups.StringTable.GetString(69103))
            Me.columnTexto64 = MyBase.Columns(Global.Lookups.StringTable.GetString(69118))
            Me.columnTexto65 = MyBase.Columns(Global.Lookups.StringTable.GetString(69133))
            Me.columnTexto66 = MyBase.Columns(Global.Lookups.StringTable.GetString(69148))
            Me.columnTexto67 = MyBase.Columns(Global.Lookups.StringTable.GetString(69163))
            Me.columnTexto68 = MyBase.Columns(Global.Lookups.StringTable.GetString(69178))
            Me.columnTexto69 = MyBase.Columns(Global.Lookups.StringTable.GetString(69193))
            Me.columnTexto70 = MyBase.Columns(Global.Lookups.StringTable.GetString(69208))
            Me.columnTexto71 = MyBase.Columns(Global.Lookups.StringTable.GetString(69223))
            Me.columnTexto72 = MyBase.Columns(Global.Lookups.StringTable.GetString(69238))
            Me.columnTexto73 = MyBase.Columns(Global.Lookups.StringTable.GetString(69253))
            Me.columnTexto74 = MyBase.Columns(Global.Lookups.StringTable.GetString(69268))
            Me.columnTexto75 = MyBase.Columns(Global.Lookups.StringTable.GetString(69283))
        End Sub
        
    End Class
    
End Class
