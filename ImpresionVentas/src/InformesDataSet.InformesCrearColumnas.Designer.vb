Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of InformesRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTexto1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd3, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto1)
            Me.columnTexto2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd4, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto2)
            Me.columnTexto3 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd5, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto3)
            Me.columnTexto4 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd6, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto4)
            Me.columnTexto5 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd7, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto5)
            Me.columnTexto6 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd8, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto6)
            Me.columnTexto7 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd9, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto7)
            Me.columnTexto8 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd10, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto8)
            Me.columnTexto9 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd11, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto9)
            Me.columnTexto10 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd12, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto10)
            Me.columnTexto11 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd13, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto11)
            Me.columnTexto12 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd14, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto12)
            Me.columnTexto13 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd15, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto13)
            Me.columnTexto14 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd16, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto14)
            Me.columnTexto15 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd17, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto15)
            Me.columnTexto16 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd18, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto16)
            Me.columnTexto17 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd19, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto17)
            Me.columnTexto18 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd20, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto18)
            Me.columnTexto19 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd21, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto19)
            Me.columnTexto20 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd22, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto20)
            Me.columnNumerico1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd23, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico1)
            Me.columnNumerico2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd24, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico2)
            Me.columnNumerico3 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd25, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico3)
            Me.columnNumerico4 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd26, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico4)
            Me.columnNumerico5 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd27, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico5)
            Me.columnNumerico6 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd28, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico6)
            Me.columnNumerico7 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd29, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico7)
            Me.columnNumerico8 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd30, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico8)
            Me.columnNumerico9 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd31, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico9)
            Me.columnNumerico10 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd32, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico10)
            Me.columnNumerico11 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd34, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico11)
            Me.columnNumerico12 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd35, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico12)
            Me.columnNumerico13 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd36, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico13)
            Me.columnNumerico14 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd38, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico14)
            Me.columnNumerico15 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd39, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico15)
            Me.columnNumerico16 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd40, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico16)
            Me.columnNumerico17 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd41, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico17)
            Me.columnNumerico18 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd42, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico18)
            Me.columnNumerico19 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd43, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico19)
            Me.columnNumerico20 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd44, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico20)
            Me.columnMemo1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd45, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo1)
            Me.columnFecha1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd46, GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha1)
            Me.columnFecha2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd47, GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha2)
            Me.columnFecha3 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd48, GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha3)
            Me.columnFecha4 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd49, GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha4)
            Me.columnFecha5 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd50, GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha5)
            Me.columnNumerico21 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd51, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico21)
            Me.columnNumerico22 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd52, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico22)
            Me.columnTexto21 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd53, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto21)
            Me.columnTexto22 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd54, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto22)
            Me.columnTexto23 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd55, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto23)
            Me.columnTexto24 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd56, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto24)
            Me.columnTexto25 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd57, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto25)
            Me.columnTexto26 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd58, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto26)
            Me.columnTexto27 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd60, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto27)
            Me.columnTexto28 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd61, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto28)
            Me.columnTexto29 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd62, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto29)
            Me.columnTexto30 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd63, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto30)
            Me.columnTexto31 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd64, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto31)
            Me.columnTexto32 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd65, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto32)
            Me.columnTexto33 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd66, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto33)
            Me.columnTexto34 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd67, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto34)
            Me.columnTexto35 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd68, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto35)
            Me.columnMemo2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd69, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo2)
            Me.columnMemo3 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd70, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo3)
            Me.columnMemo4 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd71, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo4)
            Me.columnMemo5 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd72, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo5)
            Me.columnEntero1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd73, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero1)
            Me.columnEntero2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd74, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero2)
            Me.columnEntero3 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd75, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero3)
            Me.columnDoble1 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd76, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDoble1)
            Me.columnDoble2 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd77, GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDoble2)
            Me.columntexto36 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd78, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto36)
            Me.columntexto37 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd79, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto37)
            Me.columntexto38 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd80, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto38)
            Me.columntexto39 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd81, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto39)
            Me.columntexto40 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd82, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto40)
            Me.columntexto41 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd83, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto41)
            Me.columntexto42 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd84, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto42)
            Me.columntexto43 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd85, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto43)
            Me.columntexto44 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd86, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto44)
            Me.columntexto45 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd87, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntexto45)
            Me.columnTexto46 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd88, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto46)
            Me.columnTexto47 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd89, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto47)
            Me.columnTexto48 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd90, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto48)
            Me.columnTexto49 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd91, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto49)
            Me.columnTexto50 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd92, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto50)
            Me.columnTexto51 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd93, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto51)
            Me.columnTexto52 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd94, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto52)
            Me.columnTexto53 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd123, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto53)
            Me.columnTexto54 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd124, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto54)
            Me.columnTexto55 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd141, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto55)
            Me.columnTexto56 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd125, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto56)
            Me.columnTexto57 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd127, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto57)
            Me.columnTexto58 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd128, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto58)
            Me.columnTexto59 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd129, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto59)
            Me.columnTexto60 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd130, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto60)
            Me.columnTexto61 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd131, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto61)
            Me.columnTexto62 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd132, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto62)
            Me.columnTexto63 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd133, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto63)
            Me.columnTexto64 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd134, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto64)
            Me.columnTexto65 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd135, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto65)
            Me.columnTexto66 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd136, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto66)
            Me.columnTexto67 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd137, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto67)
            Me.columnTexto68 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd138, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto68)
            Me.columnTexto69 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd139, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto69)
            Me.columnTexto70 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd140, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto70)
            Me.columnTexto71 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd352, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto71)
            Me.columnTexto72 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd353, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto72)
            Me.columnTexto73 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd354, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto73)
            Me.columnTexto74 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd538, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto74)
            Me.columnTexto75 = New Global.System.Data.DataColumn(Global.ImpresionVentas.My.Resources.Resources.vd539, GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto75)
            Me.columnTexto1.MaxLength = 64
            Me.columnTexto2.MaxLength = 1024
            Me.columnTexto3.MaxLength = 1024
            Me.columnTexto4.MaxLength = 1024
            Me.columnTexto5.MaxLength = 1024
            Me.columnTexto6.MaxLength = 1024
            Me.columnTexto7.MaxLength = 1024
            Me.columnTexto8.MaxLength = 1024
            Me.columnTexto9.MaxLength = 1024
            Me.columnTexto10.MaxLength = 1024
            Me.columnTexto11.MaxLength = 1024
            Me.columnTexto12.MaxLength = 1024
            Me.columnTexto13.MaxLength = 1024
            Me.columnTexto14.MaxLength = 1024
            Me.columnTexto15.MaxLength = 1024
            Me.columnTexto16.MaxLength = 1024
            Me.columnTexto17.MaxLength = 1024
            Me.columnTexto18.MaxLength = 1024
            Me.columnTexto19.MaxLength = 1024
            Me.columnTexto20.MaxLength = 1024
            Me.columnMemo1.MaxLength = 1024
            Me.columnTexto21.MaxLength = 1024
            Me.columnTexto22.MaxLength = 1024
            Me.columnTexto23.MaxLength = 1024
            Me.columnTexto24.MaxLength = 1024
            Me.columnTexto25.MaxLength = 1024
            Me.columnTexto26.MaxLength = 1024
            Me.columnTexto27.MaxLength = 1024
            Me.columnTexto28.MaxLength = 1024
            Me.columnTexto29.MaxLength = 1024
            Me.columnTexto30.MaxLength = 1024
            Me.columnTexto31.MaxLength = 1024
            Me.columnTexto32.MaxLength = 1024
            Me.columnTexto33.MaxLength = 1024
            Me.columnTexto34.MaxLength = 1024
            Me.columnTexto35.MaxLength = 1024
            Me.columnMemo2.MaxLength = 1024
            Me.columnMemo3.MaxLength = 1024
            Me.columnMemo4.MaxLength = 1024
            Me.columnMemo5.MaxLength = 1024
            Me.columntexto36.MaxLength = 1024
            Me.columntexto37.MaxLength = 1024
            Me.columntexto38.MaxLength = 1024
            Me.columntexto39.MaxLength = 1024
            Me.columntexto40.MaxLength = 1024
            Me.columntexto41.MaxLength = 1024
            Me.columntexto42.MaxLength = 1024
            Me.columntexto43.MaxLength = 1024
            Me.columntexto44.MaxLength = 1024
            Me.columntexto45.MaxLength = 1024
            Me.columnTexto46.MaxLength = 1024
            Me.columnTexto47.MaxLength = 1024
            Me.columnTexto48.MaxLength = 1024
            Me.columnTexto49.MaxLength = 1024
            Me.columnTexto50.MaxLength = 1024
            Me.columnTexto51.MaxLength = 1024
            Me.columnTexto52.MaxLength = 1024
            Me.columnTexto53.MaxLength = 1024
            Me.columnTexto54.MaxLength = 1024
            Me.columnTexto55.MaxLength = 1024
            Me.columnTexto56.MaxLength = 1024
            Me.columnTexto57.MaxLength = 1024
            Me.columnTexto58.MaxLength = 1024
            Me.columnTexto59.MaxLength = 1024
            Me.columnTexto60.MaxLength = 1024
            Me.columnTexto61.MaxLength = 1024
            Me.columnTexto62.MaxLength = 1024
            Me.columnTexto63.MaxLength = 1024
            Me.columnTexto64.MaxLength = 1024
            Me.columnTexto65.MaxLength = 1024
            Me.columnTexto66.MaxLength = 1024
            Me.columnTexto67.MaxLength = 1024
            Me.columnTexto68.MaxLength = 1024
            Me.columnTexto69.MaxLength = 1024
            Me.columnTexto70.MaxLength = 1024
            Me.columnTexto71.MaxLength = 1024
            Me.columnTexto72.MaxLength = 1024
            Me.columnTexto73.MaxLength = 1024
            Me.columnTexto74.MaxLength = 1024
            Me.columnTexto75.MaxLength = 1024
        End Sub
        
    End Class
    
End Class
