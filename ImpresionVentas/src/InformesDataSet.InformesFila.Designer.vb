Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesRow
        Inherits Global.System.Data.DataRow
        
        Private tableInformes As InformesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico12"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico13() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico13"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico14() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico14Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico14"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico15() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico15Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico15"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico16() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico16Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico16"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico17() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico17Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico17"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico18() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico18Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico18"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico19() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico19Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico19"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico20() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico20Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico20"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo1() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Memo1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Memo1"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Memo1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha1() As Date
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Fecha1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Fecha1"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Fecha1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha2() As Date
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Fecha2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Fecha2"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Fecha2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha3() As Date
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Fecha3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Fecha3"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Fecha3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha4() As Date
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Fecha4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Fecha4"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Fecha4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha5() As Date
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Fecha5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Fecha5"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Fecha5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico21() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico21Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico21"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico22() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Numerico22Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Numerico22"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Numerico22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto21() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto21"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto22() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto22"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto23() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto23"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto24() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto24"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto25() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto25"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto26() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto26"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto27() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto27"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto28() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto28"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto29() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto29"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto30() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto30"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto31() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto31"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto32() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto32"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto33() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto33"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto34() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto34"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto35() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Texto35"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto35Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo2() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Memo2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Memo2"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Memo2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo3() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Memo3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Memo3"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Memo3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo4() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Memo4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Memo4"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Memo4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo5() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Memo5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Memo5"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Memo5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Entero1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Entero1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna ""Entero1"" de la tabla ""Informes"" es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Entero1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
