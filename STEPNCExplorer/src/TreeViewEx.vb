Public Class TreeViewEx : Inherits TreeView

    ''' <summary>
    ''' Suppress the default handling of left button double clicks.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_LBUTTONDBLCLK As Int32 = &H203
        ' The message never reaches the base control, so no double click handling or events run
        ' for it.
        If m.Msg = WM_LBUTTONDBLCLK Then
            m.Result = System.IntPtr.Zero
        Else
            MyBase.WndProc(m)
        End If
    End Sub
End Class
