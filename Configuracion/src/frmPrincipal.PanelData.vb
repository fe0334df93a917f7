' Adds to frmPrincipal a private nested PanelData type that pairs a key string with a display
' value string, both fixed at construction and exposed read-only.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Class PanelData
        ''' <summary>
        ''' Stores both arguments as given, with no checks, so Nothing or empty strings pass
        ''' straight through to Key and Value.
        ''' </summary>
        Public Sub New(ByVal keyValue As String, ByVal valueText As String)
            _keyValue = keyValue
            _valueText = valueText

        End Sub


        Public ReadOnly Property Key() As String
            Get
                Return _keyValue
            End Get

        End Property

        Public ReadOnly Property Value() As String
            Get
                Return _valueText
            End Get

        End Property

        ''' <summary>
        ''' Assigned only in the constructor.
        ''' </summary>
        Private _keyValue As String
        Private _valueText As String
    End Class


End Class
