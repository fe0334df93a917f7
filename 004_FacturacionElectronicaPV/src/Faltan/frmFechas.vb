Partial Class frmFechas

    ' Members the other files reach here (by name, through Me or the class) that no file holds;
    ' handlers the files hand to AddressOf print nothing until their work is written.
    Friend fdesderesumen As Object
    Friend fechaNoFinResumen As Object
    Friend fechaNoIniResumen As Object
    Friend fhastaresumen As Object
    Friend mFMax As Object
    Friend mFMin As Object
    Friend mHMax As Object
    Friend mHMin As Object

End Class
