' Stand-ins for this part's resources whose texts are not in the code (Varios, Consultas,
' FechaEuropeaFormato): each returns "".
Namespace My.Resources

    ''' <summary>
    ''' Names run from varios1 to varios39 but skip varios12, varios24, varios25 and varios26, so
    ''' code that names one of those does not compile. No code in the module assigns these read-only
    ''' auto-properties, so each keeps the value from its own initializer for the life of the
    ''' program.
    ''' </summary>
    Friend Module Varios
        Friend ReadOnly Property varios1 As String = ""
        Friend ReadOnly Property varios2 As String = ""
        Friend ReadOnly Property varios3 As String = ""
        Friend ReadOnly Property varios4 As String = ""
        Friend ReadOnly Property varios5 As String = ""
        Friend ReadOnly Property varios6 As String = ""
        Friend ReadOnly Property varios7 As String = ""
        Friend ReadOnly Property varios8 As String = ""
        Friend ReadOnly Property varios9 As String = ""
        Friend ReadOnly Property varios10 As String = ""
        Friend ReadOnly Property varios11 As String = ""
        Friend ReadOnly Property varios13 As String = ""
        Friend ReadOnly Property varios14 As String = ""
        Friend ReadOnly Property varios15 As String = ""
        Friend ReadOnly Property varios16 As String = ""
        Friend ReadOnly Property varios17 As String = ""
        Friend ReadOnly Property varios18 As String = ""
        Friend ReadOnly Property varios19 As String = ""
        Friend ReadOnly Property varios20 As String = ""
        Friend ReadOnly Property varios21 As String = ""
        Friend ReadOnly Property varios22 As String = ""
        Friend ReadOnly Property varios23 As String = ""
        Friend ReadOnly Property varios27 As String = ""
        Friend ReadOnly Property varios28 As String = ""
        Friend ReadOnly Property varios29 As String = ""
        Friend ReadOnly Property varios30 As String = ""
        Friend ReadOnly Property varios31 As String = ""
        Friend ReadOnly Property varios32 As String = ""
        Friend ReadOnly Property varios33 As String = ""
        Friend ReadOnly Property varios34 As String = ""
        Friend ReadOnly Property varios35 As String = ""
        Friend ReadOnly Property varios36 As String = ""
        Friend ReadOnly Property varios37 As String = ""
        Friend ReadOnly Property varios38 As String = ""
        Friend ReadOnly Property varios39 As String = ""
    End Module

    ''' <summary>
    ''' bote1 to bote4 have no setter, so every caller reads the same text each time, and a change
    ''' can only be made here.
    ''' </summary>
    Friend Module Consultas
        Friend ReadOnly Property bote1 As String = ""
        Friend ReadOnly Property bote2 As String = ""
        Friend ReadOnly Property bote3 As String = ""
        Friend ReadOnly Property bote4 As String = ""
    End Module

    ''' <summary>
    ''' Module members are shared, so FechaEuropea can be read without an instance, and also without
    ''' the module name wherever My.Resources is in scope.
    ''' </summary>
    Friend Module FechaEuropeaFormato
        Friend ReadOnly Property FechaEuropea As String = ""
    End Module

End Namespace
