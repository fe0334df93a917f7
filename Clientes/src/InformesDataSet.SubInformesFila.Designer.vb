Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformesRow
        Inherits Global.System.Data.DataRow
        
        Private _subInformesTable As SubInformesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto10() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto10"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto11() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto11"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto12() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto12"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto13() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto13"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto14() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto14"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto15() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto15"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto16() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto16"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto17() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto17"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto18() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto18"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto19() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto19"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Texto20() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Texto20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Texto20"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Texto20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico1() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico1"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico2() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico2"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico3() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico3"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico4() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico4"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico5() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico5"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico6() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico6"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico7() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico7"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico8() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico8"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico9() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico9"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico10() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico10"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico11() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico11"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico12() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico12"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico13() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico13"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico14() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico14Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico14"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico15() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico15Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico15"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico16() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico16Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico16"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico17() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico17Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico17"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico18() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico18Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico18"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico19() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico19Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico19"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Numerico20() As Double
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Numerico20Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Numerico20"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Numerico20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Memo1() As String
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Memo1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Memo1"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Memo1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Fecha1() As Date
            Get
                Try 
                    Return CType(Me(Me._subInformesTable.Fecha1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("No se encuentra el valor ""Fecha1"" en DBNull.", e)
                End Try
            End Get
            Set
                Me(Me._subInformesTable.Fecha1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
