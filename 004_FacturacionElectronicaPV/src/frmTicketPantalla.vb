Public Class frmTicketPantalla
    Inherits Form
End Class
