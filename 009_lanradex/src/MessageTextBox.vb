''' <summary>
''' The styles of a MessageTextBox; the other style enums name the same values.
''' </summary>
Public Enum MessageType
    Information
    Hint
    Notes
    Title
End Enum

Public Enum MessageTextBoxSytleEnum
    Notes = MessageType.Notes
End Enum

''' <summary>
''' A box that shows a message (no data, no buttons, ...) centred in it; the style sets the font:
''' a title bold, a hint italic.
''' </summary>
Public Class MessageTextBox
    Inherits Label

    Public Enum Styles
        Hint = MessageType.Hint
    End Enum

    Public Enum enumStyle
        Information = MessageType.Information
    End Enum

    Private styleproperty As MessageType

    Public Sub New()
        TextAlign = ContentAlignment.MiddleCenter
    End Sub

    Public Property Style As MessageType
        Get
            Return styleproperty
        End Get
        Set(ByVal value As MessageType)
            styleproperty = value
            Font = New Font(Font, If(value = MessageType.Title, FontStyle.Bold, If(value = MessageType.Hint, FontStyle.Italic, FontStyle.Regular)))
        End Set
    End Property

End Class
