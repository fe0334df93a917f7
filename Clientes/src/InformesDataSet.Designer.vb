Imports Accessors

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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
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
                    ByVal texto45 As String) As InformesRow
            Dim rowInformesRow As InformesRow = CType(Me.NewRow,InformesRow)
            Dim columnValuesArray() As Object = ObjectArrayFactory.CreateObjectArray(ColumnMappings.GetValue(83768))
            columnValuesArray(ColumnMappings.GetValue(83772)) = Texto1
            columnValuesArray(ColumnMappings.GetValue(83776)) = Texto2
            columnValuesArray(ColumnMappings.GetValue(83780)) = Texto3
            columnValuesArray(ColumnMappings.GetValue(83784)) = Texto4
            columnValuesArray(ColumnMappings.GetValue(83788)) = Texto5
            columnValuesArray(ColumnMappings.GetValue(83792)) = Texto6
            columnValuesArray(ColumnMappings.GetValue(83796)) = Texto7
            columnValuesArray(ColumnMappings.GetValue(83800)) = Texto8
            columnValuesArray(ColumnMappings.GetValue(83804)) = Texto9
            columnValuesArray(ColumnMappings.GetValue(83808)) = Texto10
            columnValuesArray(ColumnMappings.GetValue(83812)) = Texto11
            columnValuesArray(ColumnMappings.GetValue(83816)) = Texto12
            columnValuesArray(ColumnMappings.GetValue(83820)) = Texto13
            columnValuesArray(ColumnMappings.GetValue(83824)) = Texto14
            columnValuesArray(ColumnMappings.GetValue(83828)) = Texto15
            columnValuesArray(ColumnMappings.GetValue(83832)) = Texto16
            columnValuesArray(ColumnMappings.GetValue(83836)) = Texto17
            columnValuesArray(ColumnMappings.GetValue(83840)) = Texto18
            columnValuesArray(ColumnMappings.GetValue(83844)) = Texto19
            columnValuesArray(ColumnMappings.GetValue(83848)) = Texto20
            columnValuesArray(ColumnMappings.GetValue(83852)) = Numerico1
            columnValuesArray(ColumnMappings.GetValue(83856)) = Numerico2
            columnValuesArray(ColumnMappings.GetValue(83860)) = Numerico3
            columnValuesArray(ColumnMappings.GetValue(83864)) = Numerico4
            columnValuesArray(ColumnMappings.GetValue(83868)) = Numerico5
            columnValuesArray(ColumnMappings.GetValue(83872)) = Numerico6
            columnValuesArray(ColumnMappings.GetValue(83876)) = Numerico7
            columnValuesArray(ColumnMappings.GetValue(83880)) = Numerico8
            columnValuesArray(ColumnMappings.GetValue(83884)) = Numerico9
            columnValuesArray(ColumnMappings.GetValue(83888)) = Numerico10
            columnValuesArray(ColumnMappings.GetValue(83892)) = Numerico11
            columnValuesArray(ColumnMappings.GetValue(83896)) = Numerico12
            columnValuesArray(ColumnMappings.GetValue(83900)) = Numerico13
            columnValuesArray(ColumnMappings.GetValue(83904)) = Numerico14
            columnValuesArray(ColumnMappings.GetValue(83908)) = Numerico15
            columnValuesArray(ColumnMappings.GetValue(83912)) = Numerico16
            columnValuesArray(ColumnMappings.GetValue(83916)) = Numerico17
            columnValuesArray(ColumnMappings.GetValue(83920)) = Numerico18
            columnValuesArray(ColumnMappings.GetValue(83924)) = Numerico19
            columnValuesArray(ColumnMappings.GetValue(83928)) = Numerico20
            columnValuesArray(ColumnMappings.GetValue(83932)) = Memo1
            columnValuesArray(ColumnMappings.GetValue(83936)) = Fecha1
            columnValuesArray(ColumnMappings.GetValue(83940)) = Fecha2
            columnValuesArray(ColumnMappings.GetValue(83944)) = Fecha3
            columnValuesArray(ColumnMappings.GetValue(83948)) = Fecha4
            columnValuesArray(ColumnMappings.GetValue(83952)) = Fecha5
            columnValuesArray(ColumnMappings.GetValue(83956)) = Numerico21
            columnValuesArray(ColumnMappings.GetValue(83960)) = Numerico22
            columnValuesArray(ColumnMappings.GetValue(83964)) = Texto21
            columnValuesArray(ColumnMappings.GetValue(83968)) = Texto22
            columnValuesArray(ColumnMappings.GetValue(83972)) = Texto23
            columnValuesArray(ColumnMappings.GetValue(83976)) = Texto24
            columnValuesArray(ColumnMappings.GetValue(83980)) = Texto25
            columnValuesArray(ColumnMappings.GetValue(83984)) = Texto26
            columnValuesArray(ColumnMappings.GetValue(83988)) = Texto27
            columnValuesArray(ColumnMappings.GetValue(83992)) = Texto28
            columnValuesArray(ColumnMappings.GetValue(83996)) = Texto29
            columnValuesArray(ColumnMappings.GetValue(84000)) = Texto30
            columnValuesArray(ColumnMappings.GetValue(84004)) = Texto31
            columnValuesArray(ColumnMappings.GetValue(84008)) = Texto32
            columnValuesArray(ColumnMappings.GetValue(84012)) = Texto33
            columnValuesArray(ColumnMappings.GetValue(84016)) = Texto34
            columnValuesArray(ColumnMappings.GetValue(84020)) = Texto35
            columnValuesArray(ColumnMappings.GetValue(84024)) = Memo2
            columnValuesArray(ColumnMappings.GetValue(84028)) = Memo3
            columnValuesArray(ColumnMappings.GetValue(84032)) = Memo4
            columnValuesArray(ColumnMappings.GetValue(84036)) = Memo5
            columnValuesArray(ColumnMappings.GetValue(84040)) = Entero1
            columnValuesArray(ColumnMappings.GetValue(84044)) = Entero2
            columnValuesArray(ColumnMappings.GetValue(84048)) = Entero3
            columnValuesArray(ColumnMappings.GetValue(84052)) = Doble1
            columnValuesArray(ColumnMappings.GetValue(84056)) = Doble2
            columnValuesArray(ColumnMappings.GetValue(84060)) = texto36
            columnValuesArray(ColumnMappings.GetValue(84064)) = texto37
            columnValuesArray(ColumnMappings.GetValue(84068)) = texto38
            columnValuesArray(ColumnMappings.GetValue(84072)) = texto39
            columnValuesArray(ColumnMappings.GetValue(84076)) = texto40
            columnValuesArray(ColumnMappings.GetValue(84080)) = texto41
            columnValuesArray(ColumnMappings.GetValue(84084)) = texto42
            columnValuesArray(ColumnMappings.GetValue(84088)) = texto43
            columnValuesArray(ColumnMappings.GetValue(84092)) = texto44
            columnValuesArray(ColumnMappings.GetValue(84096)) = texto45
            rowInformesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowInformesRow)
            Return rowInformesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As InformesDataTable = CType(MyBase.Clone,InformesDataTable)
            cln.BindColumns
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New InformesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub BindColumns()
            Me.columnTexto1 = MyBase.Columns(ColumnNameResolver.GetName(74708))
            Me.columnTexto2 = MyBase.Columns(ColumnNameResolver.GetName(74721))
            Me.columnTexto3 = MyBase.Columns(ColumnNameResolver.GetName(74734))
            Me.columnTexto4 = MyBase.Columns(ColumnNameResolver.GetName(74747))
            Me.columnTexto5 = MyBase.Columns(ColumnNameResolver.GetName(74760))
            Me.columnTexto6 = MyBase.Columns(ColumnNameResolver.GetName(74773))
            Me.columnTexto7 = MyBase.Columns(ColumnNameResolver.GetName(74786))
            Me.columnTexto8 = MyBase.Columns(ColumnNameResolver.GetName(74799))
            Me.columnTexto9 = MyBase.Columns(ColumnNameResolver.GetName(74812))
            Me.columnTexto10 = MyBase.Columns(ColumnNameResolver.GetName(74825))
            Me.columnTexto11 = MyBase.Columns(ColumnNameResolver.GetName(74840))
            Me.columnTexto12 = MyBase.Columns(ColumnNameResolver.GetName(74855))
            Me.columnTexto13 = MyBase.Columns(ColumnNameResolver.GetName(74870))
            Me.columnTexto14 = MyBase.Columns(ColumnNameResolver.GetName(74885))
            Me.columnTexto15 = MyBase.Columns(ColumnNameResolver.GetName(74900))
            Me.columnTexto16 = MyBase.Columns(ColumnNameResolver.GetName(74915))
            Me.columnTexto17 = MyBase.Columns(ColumnNameResolver.GetName(74930))
            Me.columnTexto18 = MyBase.Columns(ColumnNameResolver.GetName(74945))
            Me.columnTexto19 = MyBase.Columns(ColumnNameResolver.GetName(74960))
            Me.columnTexto20 = MyBase.Columns(ColumnNameResolver.GetName(74975))
            Me.columnNumerico1 = MyBase.Columns(ColumnNameResolver.GetName(74990))
            Me.columnNumerico2 = MyBase.Columns(ColumnNameResolver.GetName(75009))
            Me.columnNumerico3 = MyBase.Columns(ColumnNameResolver.GetName(75028))
            Me.columnNumerico4 = MyBase.Columns(ColumnNameResolver.GetName(75047))
            Me.columnNumerico5 = MyBase.Columns(ColumnNameResolver.GetName(75066))
            Me.columnNumerico6 = MyBase.Columns(ColumnNameResolver.GetName(75085))
            Me.columnNumerico7 = MyBase.Columns(ColumnNameResolver.GetName(75104))
            Me.columnNumerico8 = MyBase.Columns(ColumnNameResolver.GetName(75123))
            Me.columnNumerico9 = MyBase.Columns(ColumnNameResolver.GetName(75142))
            Me.columnNumerico10 = MyBase.Columns(ColumnNameResolver.GetName(75161))
            Me.columnNumerico11 = MyBase.Columns(ColumnNameResolver.GetName(75182))
            Me.columnNumerico12 = MyBase.Columns(ColumnNameResolver.GetName(75203))
            Me.columnNumerico13 = MyBase.Columns(ColumnNameResolver.GetName(75224))
            Me.columnNumerico14 = MyBase.Columns(ColumnNameResolver.GetName(75245))
            Me.columnNumerico15 = MyBase.Columns(ColumnNameResolver.GetName(75266))
            Me.columnNumerico16 = MyBase.Columns(ColumnNameResolver.GetName(75287))
            Me.columnNumerico17 = MyBase.Columns(ColumnNameResolver.GetName(75308))
            Me.columnNumerico18 = MyBase.Columns(ColumnNameResolver.GetName(75329))
            Me.columnNumerico19 = MyBase.Columns(ColumnNameResolver.GetName(75350))
            Me.columnNumerico20 = MyBase.Columns(ColumnNameResolver.GetName(75371))
            Me.columnMemo1 = MyBase.Columns(ColumnNameResolver.GetName(75392))
            Me.columnFecha1 = MyBase.Columns(ColumnNameResolver.GetName(75403))
            Me.columnFecha2 = MyBase.Columns(ColumnNameResolver.GetName(75416))
            Me.columnFecha3 = MyBase.Columns(ColumnNameResolver.GetName(75429))
            Me.columnFecha4 = MyBase.Columns(ColumnNameResolver.GetName(75442))
            Me.columnFecha5 = MyBase.Columns(ColumnNameResolver.GetName(75455))
            Me.columnNumerico21 = MyBase.Columns(ColumnNameResolver.GetName(75468))
            Me.columnNumerico22 = MyBase.Columns(ColumnNameResolver.GetName(75489))
            Me.columnTexto21 = MyBase.Columns(ColumnNameResolver.GetName(75510))
            Me.columnTexto22 = MyBase.Columns(ColumnNameResolver.GetName(75525))
            Me.columnTexto23 = MyBase.Columns(ColumnNameResolver.GetName(75540))
            Me.columnTexto24 = MyBase.Columns(ColumnNameResolver.GetName(75555))
            Me.columnTexto25 = MyBase.Columns(ColumnNameResolver.GetName(75570))
            Me.columnTexto26 = MyBase.Columns(ColumnNameResolver.GetName(75585))
            Me.columnTexto27 = MyBase.Columns(ColumnNameResolver.GetName(75600))
            Me.columnTexto28 = MyBase.Columns(ColumnNameResolver.GetName(75615))
            Me.columnTexto29 = MyBase.Columns(ColumnNameResolver.GetName(75630))
            Me.columnTexto30 = MyBase.Columns(ColumnNameResolver.GetName(75645))
            Me.columnTexto31 = MyBase.Columns(ColumnNameResolver.GetName(75660))
            Me.columnTexto32 = MyBase.Columns(ColumnNameResolver.GetName(75675))
            Me.columnTexto33 = MyBase.Columns(ColumnNameResolver.GetName(75690))
            Me.columnTexto34 = MyBase.Columns(ColumnNameResolver.GetName(75705))
            Me.columnTexto35 = MyBase.Columns(ColumnNameResolver.GetName(75720))
            Me.columnMemo2 = MyBase.Columns(ColumnNameResolver.GetName(75735))
            Me.columnMemo3 = MyBase.Columns(ColumnNameResolver.GetName(75746))
            Me.columnMemo4 = MyBase.Columns(ColumnNameResolver.GetName(75757))
            Me.columnMemo5 = MyBase.Columns(ColumnNameResolver.GetName(75768))
            Me.columnEntero1 = MyBase.Columns(ColumnNameResolver.GetName(75779))
            Me.columnEntero2 = MyBase.Columns(ColumnNameResolver.GetName(75794))
            Me.columnEntero3 = MyBase.Columns(ColumnNameResolver.GetName(75809))
            Me.columnDoble1 = MyBase.Columns(ColumnNameResolver.GetName(75824))
            Me.columnDoble2 = MyBase.Columns(ColumnNameResolver.GetName(75837))
            Me.columntexto36 = MyBase.Columns(ColumnNameResolver.GetName(75850))
            Me.columntexto37 = MyBase.Columns(ColumnNameResolver.GetName(75865))
            Me.columntexto38 = MyBase.Columns(ColumnNameResolver.GetName(75880))
            Me.columntexto39 = MyBase.Columns(ColumnNameResolver.GetName(75895))
            Me.columntexto40 = MyBase.Columns(ColumnNameResolver.GetName(75910))
            Me.columntexto41 = MyBase.Columns(ColumnNameResolver.GetName(75925))
            Me.columntexto42 = MyBase.Columns(ColumnNameResolver.GetName(75940))
            Me.columntexto43 = MyBase.Columns(ColumnNameResolver.GetName(75955))
            Me.columntexto44 = MyBase.Columns(ColumnNameResolver.GetName(75970))
            Me.columntexto45 = MyBase.Columns(ColumnNameResolver.GetName(75985))
        End Sub
        
    End Class
    
End Class
