Namespace Global.App.Resources
    ''' <summary>
    ''' Stand-in for the getter of the texts this part hides (not in the repository): it decodes
    ''' nothing and returns an empty string.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Friend Shared Function ReadEncodedString(ByVal indice As Integer) As String
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Stand-in for the getter of the numbers this part hides (not in the repository): it decodes
    ''' nothing and returns 0.
    ''' </summary>
    Friend NotInheritable Class EmbeddedBlob
        Friend Shared Function ReadInt32(ByVal posicion As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function ReadDouble(ByVal posicion As Integer) As Double
            Return 0
        End Function
    End Class

    ''' <summary>Stand-in for the hidden image resource that clears a logo: no image.</summary>
    Friend NotInheritable Class ImageHolder
        Friend Shared ReadOnly Property Value As Image
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>The event arguments the backup passes on when it closes itself: none.</summary>
    Friend NotInheritable Class EventArgsHolder
        Friend Shared ReadOnly Property Value As EventArgs
            Get
                Return EventArgs.Empty
            End Get
        End Property
    End Class
End Namespace

''' <summary>
''' Stand-in for the getter of the texts the data-protection screen hides behind names (SO and its
''' keys, not in the repository): it decodes nothing and returns an empty string.
''' </summary>
Friend Module TextosOcultos
    Friend Function SO(ByVal clave As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' Stand-in for the getter of the import screen's hidden texts by number (not in the
    ''' repository): it decodes nothing and returns an empty string.
    ''' </summary>
    Friend Function Cons_IDIOMA(ByVal numero As Integer) As String
        Return ""
    End Function

    Friend Const ClienteWhere As Integer = 1
    Friend Const ConfiguracionCentral As Integer = 2
    Friend Const DateFormat As Integer = 3
    Friend Const FarmaciaSeleccionada As Integer = 4
    Friend Const ProteccionDatos As Integer = 5
    Friend Const ProteccionDatosBandeIm As Integer = 6
    Friend Const ProteccionDatosBandeImValores As Integer = 7
    Friend Const ProteccionDatosBandeImo As Integer = 8
    Friend Const ProteccionDatosBandeImw As Integer = 9
    Friend Const ProteccionDatosCampo As Integer = 10
    Friend Const ProteccionDatosMasDos As Integer = 11
    Friend Const ProteccionDatosMasTres As Integer = 12
    Friend Const ProteccionDatosMasUno As Integer = 13
    Friend Const ProteccionDatosTicket As Integer = 14
    Friend Const ProteccionDatosTicketValores As Integer = 15
    Friend Const TiendaWhere As Integer = 16
    Friend Const carpBandera As Integer = 17
    Friend Const colorBase As Integer = 18
    Friend Const colorBaseDesarrollo As Integer = 19
    Friend Const empresa As Integer = 20
    Friend Const frmConfiguracion As Integer = 21
    Friend Const idConfig As Integer = 22
    Friend Const nombreEmpresa As Integer = 23
    Friend Const servidor_des As Integer = 24
    Friend Const servidor_hostingUK As Integer = 25
    Friend Const servidor_pre As Integer = 26
    Friend Const space As Integer = 27
    Friend Const userLogin As Integer = 28
    Friend Const userWindows As Integer = 29
    Friend Const valTicksSimple As Integer = 30
    Friend Const valTicksSimple_Coma As Integer = 31
    Friend Const valor As Integer = 32
End Module
