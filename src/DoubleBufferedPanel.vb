''' <summary>
''' The pattern panel of frmMain. It paints through a back buffer, so redrawing the plot does not
''' flicker.
''' </summary>
Public Class DoubleBufferedPanel
    Inherits System.Windows.Forms.Panel

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

End Class
