Namespace Inicio
Module Program
    ''' <summary>
    ''' Windows Forms dialogs and the clipboard need a single-threaded apartment on this thread.
    ''' </summary>
    <STAThread()>
    Sub Main()
        ' Creates a Principal and calls Abrir on it, keeping no reference.
        Call New Principal().Abrir()
    End Sub
End Module
End Namespace
