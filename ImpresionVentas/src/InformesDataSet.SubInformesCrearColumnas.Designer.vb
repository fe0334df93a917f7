Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of SubInformesRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTexto1 = New Global.System.Data.DataColumn("Texto1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto1)
            Me.columnTexto2 = New Global.System.Data.DataColumn("Texto2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto2)
            Me.columnTexto3 = New Global.System.Data.DataColumn("Texto3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto3)
            Me.columnTexto4 = New Global.System.Data.DataColumn("Texto4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto4)
            Me.columnTexto5 = New Global.System.Data.DataColumn("Texto5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto5)
            Me.columnTexto6 = New Global.System.Data.DataColumn("Texto6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto6)
            Me.columnTexto7 = New Global.System.Data.DataColumn("Texto7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto7)
            Me.columnTexto8 = New Global.System.Data.DataColumn("Texto8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto8)
            Me.columnTexto9 = New Global.System.Data.DataColumn("Texto9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto9)
            Me.columnTexto10 = New Global.System.Data.DataColumn("Texto10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto10)
            Me.columnTexto11 = New Global.System.Data.DataColumn("Texto11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto11)
            Me.columnTexto12 = New Global.System.Data.DataColumn("Texto12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto12)
            Me.columnTexto13 = New Global.System.Data.DataColumn("Texto13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto13)
            Me.columnTexto14 = New Global.System.Data.DataColumn("Texto14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto14)
            Me.columnTexto15 = New Global.System.Data.DataColumn("Texto15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto15)
            Me.columnTexto16 = New Global.System.Data.DataColumn("Texto16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto16)
            Me.columnTexto17 = New Global.System.Data.DataColumn("Texto17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto17)
            Me.columnTexto18 = New Global.System.Data.DataColumn("Texto18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto18)
            Me.columnTexto19 = New Global.System.Data.DataColumn("Texto19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto19)
            Me.columnTexto20 = New Global.System.Data.DataColumn("Texto20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto20)
            Me.columnNumerico1 = New Global.System.Data.DataColumn("Numerico1", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico1)
            Me.columnNumerico2 = New Global.System.Data.DataColumn("Numerico2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico2)
            Me.columnNumerico3 = New Global.System.Data.DataColumn("Numerico3", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico3)
            Me.columnNumerico4 = New Global.System.Data.DataColumn("Numerico4", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico4)
            Me.columnNumerico5 = New Global.System.Data.DataColumn("Numerico5", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico5)
            Me.columnNumerico6 = New Global.System.Data.DataColumn("Numerico6", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico6)
            Me.columnNumerico7 = New Global.System.Data.DataColumn("Numerico7", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico7)
            Me.columnNumerico8 = New Global.System.Data.DataColumn("Numerico8", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico8)
            Me.columnNumerico9 = New Global.System.Data.DataColumn("Numerico9", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico9)
            Me.columnNumerico10 = New Global.System.Data.DataColumn("Numerico10", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico10)
            Me.columnNumerico11 = New Global.System.Data.DataColumn("Numerico11", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico11)
            Me.columnNumerico12 = New Global.System.Data.DataColumn("Numerico12", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico12)
            Me.columnNumerico13 = New Global.System.Data.DataColumn("Numerico13", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico13)
            Me.columnNumerico14 = New Global.System.Data.DataColumn("Numerico14", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico14)
            Me.columnNumerico15 = New Global.System.Data.DataColumn("Numerico15", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico15)
            Me.columnNumerico16 = New Global.System.Data.DataColumn("Numerico16", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico16)
            Me.columnNumerico17 = New Global.System.Data.DataColumn("Numerico17", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico17)
            Me.columnNumerico18 = New Global.System.Data.DataColumn("Numerico18", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico18)
            Me.columnNumerico19 = New Global.System.Data.DataColumn("Numerico19", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico19)
            Me.columnNumerico20 = New Global.System.Data.DataColumn("Numerico20", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico20)
            Me.columnMemo1 = New Global.System.Data.DataColumn("Memo1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo1)
            Me.columnFecha1 = New Global.System.Data.DataColumn("Fecha1", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha1)
            Me.columnFecha2 = New Global.System.Data.DataColumn("Fecha2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha2)
            Me.columnFecha3 = New Global.System.Data.DataColumn("Fecha3", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha3)
            Me.columnFecha4 = New Global.System.Data.DataColumn("Fecha4", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha4)
            Me.columnFecha5 = New Global.System.Data.DataColumn("Fecha5", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFecha5)
            Me.columnNumerico21 = New Global.System.Data.DataColumn("Numerico21", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico21)
            Me.columnNumerico22 = New Global.System.Data.DataColumn("Numerico22", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumerico22)
            Me.columnTexto21 = New Global.System.Data.DataColumn("Texto21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto21)
            Me.columnTexto22 = New Global.System.Data.DataColumn("Texto22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto22)
            Me.columnTexto23 = New Global.System.Data.DataColumn("Texto23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto23)
            Me.columnTexto24 = New Global.System.Data.DataColumn("Texto24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto24)
            Me.columnTexto25 = New Global.System.Data.DataColumn("Texto25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto25)
            Me.columnTexto26 = New Global.System.Data.DataColumn("Texto26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto26)
            Me.columnTexto27 = New Global.System.Data.DataColumn("Texto27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto27)
            Me.columnTexto28 = New Global.System.Data.DataColumn("Texto28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto28)
            Me.columnTexto29 = New Global.System.Data.DataColumn("Texto29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto29)
            Me.columnTexto30 = New Global.System.Data.DataColumn("Texto30", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto30)
            Me.columnTexto31 = New Global.System.Data.DataColumn("Texto31", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto31)
            Me.columnTexto32 = New Global.System.Data.DataColumn("Texto32", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto32)
            Me.columnTexto33 = New Global.System.Data.DataColumn("Texto33", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto33)
            Me.columnTexto34 = New Global.System.Data.DataColumn("Texto34", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto34)
            Me.columnTexto35 = New Global.System.Data.DataColumn("Texto35", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTexto35)
            Me.columnMemo2 = New Global.System.Data.DataColumn("Memo2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo2)
            Me.columnMemo3 = New Global.System.Data.DataColumn("Memo3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo3)
            Me.columnMemo4 = New Global.System.Data.DataColumn("Memo4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo4)
            Me.columnMemo5 = New Global.System.Data.DataColumn("Memo5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMemo5)
            Me.columnEntero1 = New Global.System.Data.DataColumn("Entero1", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero1)
            Me.columnEntero2 = New Global.System.Data.DataColumn("Entero2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero2)
            Me.columnEntero3 = New Global.System.Data.DataColumn("Entero3", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntero3)
            Me.columnDoble1 = New Global.System.Data.DataColumn("Doble1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDoble1)
            Me.columnDoble2 = New Global.System.Data.DataColumn("Doble2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDoble2)
            Me.columnTexto1.MaxLength = 255
            Me.columnTexto2.MaxLength = 255
            Me.columnTexto3.MaxLength = 255
            Me.columnTexto4.MaxLength = 255
            Me.columnTexto5.MaxLength = 255
            Me.columnTexto6.MaxLength = 255
            Me.columnTexto7.MaxLength = 255
            Me.columnTexto8.MaxLength = 255
            Me.columnTexto9.MaxLength = 255
            Me.columnTexto10.MaxLength = 255
            Me.columnTexto11.MaxLength = 255
            Me.columnTexto12.MaxLength = 255
            Me.columnTexto13.MaxLength = 255
            Me.columnTexto14.MaxLength = 255
            Me.columnTexto15.MaxLength = 255
            Me.columnTexto16.MaxLength = 255
            Me.columnTexto17.MaxLength = 255
            Me.columnTexto18.MaxLength = 255
            Me.columnTexto19.MaxLength = 255
            Me.columnTexto20.MaxLength = 255
            Me.columnMemo1.MaxLength = 255
            Me.columnTexto21.MaxLength = 255
            Me.columnTexto22.MaxLength = 255
            Me.columnTexto23.MaxLength = 255
            Me.columnTexto24.MaxLength = 255
            Me.columnTexto25.MaxLength = 255
            Me.columnTexto26.MaxLength = 255
            Me.columnTexto27.MaxLength = 255
            Me.columnTexto28.MaxLength = 255
            Me.columnTexto29.MaxLength = 255
            Me.columnTexto30.MaxLength = 255
            Me.columnTexto31.MaxLength = 255
            Me.columnTexto32.MaxLength = 255
            Me.columnTexto33.MaxLength = 255
            Me.columnTexto34.MaxLength = 255
            Me.columnTexto35.MaxLength = 255
            Me.columnMemo2.MaxLength = 255
            Me.columnMemo3.MaxLength = 255
            Me.columnMemo4.MaxLength = 255
            Me.columnMemo5.MaxLength = 255
        End Sub
        
    End Class
    
End Class
