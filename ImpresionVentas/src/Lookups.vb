' Stand-ins for the program's hidden strings, numbers and objects, whose data is not in the
' repository: each getter returns the empty value of its type ("" / 0 / Nothing); none decodes
' anything. The files call them as StringTable.*, NumericConstants.* and Lookups.*.

Namespace Global.Lookups

    ''' <summary>
    ''' Every string lookup here ignores its key and returns the empty string, never Nothing, so its
    ''' results can be concatenated or compared without a null check.
    ''' </summary>
    Friend Class StringTable
        Public Shared Function GetString(ByVal clave As Integer) As String
            Return ""
        End Function
        Public Shared Function String_Encriptado(ByVal clave As Integer) As String
            Return ""
        End Function
        Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal clave As Integer) As String
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Each key is ignored; the integer lookups return 0, so integer division (\) or Mod by one of
    ''' them throws DivideByZeroException.
    ''' </summary>
    Friend Class NumericConstants
        Public Shared Function GetInt32(ByVal clave As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetInteger(ByVal clave As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetValue(ByVal clave As Integer) As Integer
            Return 0
        End Function
        Public Shared Function cd6d6f34d2c82c9c9b04e8336c1ee6609(ByVal clave As Integer) As Integer
            Return 0
        End Function
        ''' <summary>
        ''' The integer literal widens to Single 0.0, so floating-point division by it gives
        ''' infinity or NaN instead of throwing.
        ''' </summary>
        Public Shared Function GetSingle(ByVal clave As Integer) As Single
            Return 0
        End Function
        Public Shared Function cc75caed4050cca2899710f0784be1f36(ByVal clave As Integer) As Single
            Return 0
        End Function
        Public Shared Function GetDouble(ByVal clave As Integer) As Double
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' Instance is always Nothing, so any member access on it needs an Is Nothing check first.
    ''' </summary>
    Friend Class AppState
        Public Shared ReadOnly Property Instance As Object
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Friend Class MessageTitles
        Public Shared ReadOnly Property Title As String
            Get
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>
    ''' logo_ticket is always Nothing, so code that draws or adds it must test for Nothing first.
    ''' </summary>
    Friend Class LogoResources
        Public Shared ReadOnly Property logo_ticket As PictureBox
            Get
                Return Nothing
            End Get
        End Property
    End Class

End Namespace
