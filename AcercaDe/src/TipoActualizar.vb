''' <summary>
''' What nivelRegsitro checks: the registration counters.
''' </summary>
Friend Enum TipoActualizar
    contadores
End Enum
