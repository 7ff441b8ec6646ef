''' <summary>
''' Takes keyboard focus on window message 33 when it can and lacks it, then handles the message
''' normally.
''' </summary>
Public Class MenuStripEx
    Inherits MenuStrip
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = 33 Then
            If CanFocus = True AndAlso Focused = False Then Focus()
        End If
        MyBase.WndProc(m)
    End Sub
End Class
