''' <summary>
''' Wraps a new NumericUpDown control so it can be placed on a tool strip.
''' </summary>
Public Class ToolStripNumericUpDown
    Inherits ToolStripControlHost

    Public Sub New()
        MyBase.New(New NumericUpDown())
    End Sub
End Class
