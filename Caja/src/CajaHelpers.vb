Namespace Global.CajaHelpers

    ''' <summary>The till's state under the name the screens' files give it (see Caja.Lookup.AppState).</summary>
    Public Class AppState
        Inherits Caja.Lookup.AppState
    End Class

    ''' <summary>The type of the sale-type picker, whose designer reads its resources through it.</summary>
    Public Module SelTipoVentaFormHandle
        Public Function GetTypeHandle() As RuntimeTypeHandle
            Return GetType(Caja.frmSelTipoVenta).TypeHandle
        End Function
    End Module

    ''' <summary>The value of a touch button that holds nothing.</summary>
    Public Module ObjectHolder
        Public ReadOnly Item As Object = Nothing
    End Module

    ''' <summary>The empty text a colour field holds when the row gives none.</summary>
    Public Module StringHolder
        Public ReadOnly Text As String = ""
    End Module

    ''' <summary>The event data the till passes when its code presses one of its own buttons.</summary>
    Public Module EventArgsHolder
        Public ReadOnly Args As EventArgs = EventArgs.Empty
    End Module

End Namespace
