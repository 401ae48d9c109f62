''' <summary>
''' A ListView that paints through a buffer, so rebuilding the site list does not flicker.
''' </summary>
Public Class FlickerFreeListView
    Inherits ListView

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

End Class
