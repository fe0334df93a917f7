Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class SubInformes2DataTable
        Inherits Global.System.Data.TypedTableBase(Of SubInformes2Row)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitializeColumns2()
            Me.columnTexto1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto1, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto1)
            Me.columnTexto2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto2, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto2)
            Me.columnTexto3 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto3, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto3)
            Me.columnTexto4 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto4, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto4)
            Me.columnTexto5 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto5, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto5)
            Me.columnTexto6 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto6, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto6)
            Me.columnTexto7 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto7, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto7)
            Me.columnTexto8 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto8, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto8)
            Me.columnTexto9 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto9, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto9)
            Me.columnTexto10 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto10, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto10)
            Me.columnTexto11 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto11, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto11)
            Me.columnTexto12 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto12, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto12)
            Me.columnTexto13 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto13, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto13)
            Me.columnTexto14 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto14, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto14)
            Me.columnTexto15 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto15, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto15)
            Me.columnTexto16 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto16, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto16)
            Me.columnTexto17 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto17, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto17)
            Me.columnTexto18 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto18, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto18)
            Me.columnTexto19 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto19, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto19)
            Me.columnTexto20 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto20, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto20)
            Me.columnNumerico1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico1, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico1)
            Me.columnNumerico2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico2, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico2)
            Me.columnNumerico3 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico3, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico3)
            Me.columnNumerico4 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico4, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico4)
            Me.columnNumerico5 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico5, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico5)
            Me.columnNumerico6 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico6, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico6)
            Me.columnNumerico7 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico7, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico7)
            Me.columnNumerico8 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico8, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico8)
            Me.columnNumerico9 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico9, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico9)
            Me.columnNumerico10 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico10, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico10)
            Me.columnNumerico11 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico11, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico11)
            Me.columnNumerico12 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico12, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico12)
            Me.columnNumerico13 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico13, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico13)
            Me.columnNumerico14 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico14, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico14)
            Me.columnNumerico15 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico15, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico15)
            Me.columnNumerico16 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico16, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico16)
            Me.columnNumerico17 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico17, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico17)
            Me.columnNumerico18 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico18, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico18)
            Me.columnNumerico19 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico19, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico19)
            Me.columnNumerico20 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico20, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico20)
            Me.columnMemo1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoMemo1, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo1)
            Me.columnFecha1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoFecha1, GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha1)
            Me.columnFecha2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoFecha2, GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha2)
            Me.columnFecha3 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoFecha3, GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha3)
            Me.columnFecha4 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoFecha4, GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha4)
            Me.columnFecha5 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoFecha5, GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha5)
            Me.columnNumerico21 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico21, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico21)
            Me.columnNumerico22 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoNumerico22, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico22)
            Me.columnTexto21 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto21, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto21)
            Me.columnTexto22 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto22, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto22)
            Me.columnTexto23 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto23, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto23)
            Me.columnTexto24 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto24, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto24)
            Me.columnTexto25 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto25, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto25)
            Me.columnTexto26 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto26, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto26)
            Me.columnTexto27 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto27, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto27)
            Me.columnTexto28 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto28, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto28)
            Me.columnTexto29 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto29, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto29)
            Me.columnTexto30 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto30, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto30)
            Me.columnTexto31 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto31, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto31)
            Me.columnTexto32 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto32, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto32)
            Me.columnTexto33 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto33, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto33)
            Me.columnTexto34 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto34, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto34)
            Me.columnTexto35 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoTexto35, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto35)
            Me.columnMemo2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoMemo2, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo2)
            Me.columnMemo3 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoMemo3, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo3)
            Me.columnMemo4 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoMemo4, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo4)
            Me.columnMemo5 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoMemo5, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo5)
            Me.columnEntero1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoEntero1, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero1)
            Me.columnEntero2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoEntero2, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero2)
            Me.columnEntero3 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoEntero3, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero3)
            Me.columnDoble1 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoDoble1, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDoble1)
            Me.columnDoble2 = New Global.System.Data.DataColumn(Global.Clientes.My.Resources.Resources.ValorCampoDoble2, GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDoble2)
            Me.columnTexto1.MaxLength = 35
            Me.columnTexto2.MaxLength = 35
            Me.columnTexto3.MaxLength = 35
            Me.columnTexto4.MaxLength = 35
            Me.columnTexto5.MaxLength = 35
            Me.columnTexto6.MaxLength = 35
            Me.columnTexto7.MaxLength = 35
            Me.columnTexto8.MaxLength = 35
            Me.columnTexto9.MaxLength = 35
            Me.columnTexto10.MaxLength = 35
            Me.columnTexto11.MaxLength = 35
            Me.columnTexto12.MaxLength = 35
            Me.columnTexto13.MaxLength = 35
            Me.columnTexto14.MaxLength = 35
            Me.columnTexto15.MaxLength = 35
            Me.columnTexto16.MaxLength = 35
            Me.columnTexto17.MaxLength = 35
            Me.columnTexto18.MaxLength = 35
            Me.columnTexto19.MaxLength = 35
            Me.columnTexto20.MaxLength = 35
            Me.columnMemo1.MaxLength = 65535
            Me.columnTexto21.MaxLength = 35
            Me.columnTexto22.MaxLength = 35
            Me.columnTexto23.MaxLength = 35
            Me.columnTexto24.MaxLength = 35
            Me.columnTexto25.MaxLength = 35
            Me.columnTexto26.MaxLength = 35
            Me.columnTexto27.MaxLength = 35
            Me.columnTexto28.MaxLength = 35
            Me.columnTexto29.MaxLength = 35
            Me.columnTexto30.MaxLength = 35
            Me.columnTexto31.MaxLength = 35
            Me.columnTexto32.MaxLength = 35
            Me.columnTexto33.MaxLength = 35
            Me.columnTexto34.MaxLength = 35
            Me.columnTexto35.MaxLength = 35
            Me.columnMemo2.MaxLength = 65535
            Me.columnMemo3.MaxLength = 65535
            Me.columnMemo4.MaxLength = 65535
            Me.columnMemo5.MaxLength = 65535
        End Sub
        
    End Class
    
End Class
