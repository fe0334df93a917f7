Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Entero2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Entero2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Entero2' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Entero2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Entero3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Entero3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Entero3' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Entero3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Doble1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Doble1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Doble1' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Doble1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Doble2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Doble2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Doble2' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Doble2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto36() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto36Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto36' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto36Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto37() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto37Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto37' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto37Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto38() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto38Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto38' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto38Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto39() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto39Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto39' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto39Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto40() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto40Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto40' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto40Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto41() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto41Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto41' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto41Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto42() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto42Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto42' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto42Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto43() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto43Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto43' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto43Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto44() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto44Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto44' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto44Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property texto45() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.texto45Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'texto45' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.texto45Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto46() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto46Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto46' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto46Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto47() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto47Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto47' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto47Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto48() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto48Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto48' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto48Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto49() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto49Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto49' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto49Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto50() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto50Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto50' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto50Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto51() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto51Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto51' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto51Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto52() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto52Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto52' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto52Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto53() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto53Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto53' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto53Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto54() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto54Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto54' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto54Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto55() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto55Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto55' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto55Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto56() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto56Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto56' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto56Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto57() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto57Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto57' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto57Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto58() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto58Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto58' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto58Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto59() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto59Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto59' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto59Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto60() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto60Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto60' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto60Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto61() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto61Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto61' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto61Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto62() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto62Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto62' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto62Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto63() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto63Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto63' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto63Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto64() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto64Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto64' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto64Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto65() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto65Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto65' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto65Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto66() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto66Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto66' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto66Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto67() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto67Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto67' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto67Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto68() As String
            Get
                Try 
                    Return CType(Me(Me.tableInformes.Texto68Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("La columna 'Texto68' de la tabla 'Informes' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInformes.Texto68Column) = value
            End Set
        End Property
        
    End Class
    
End Class
