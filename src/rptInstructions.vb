''' <summary>
''' The printed copy of the completion dialog's instructions: one text box that takes the whole
''' message.
''' </summary>
Public Class rptInstructions

End Class
