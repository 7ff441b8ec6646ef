' Makes a tool strip text box stretch across whatever width its owner strip has left over.
' GetPreferredSize subtracts the overflow button and the width and margins of every item not on
' the overflow from the strip's display width. It then splits the remainder evenly among all
' spring boxes, and never returns less than the default width.
Imports System.Windows.Forms

Public Class ToolStripSpringTextBox : Inherits ToolStripTextBox
  
  Public Sub New()
  End Sub

  Public Overrides Function GetPreferredSize(ByVal constrainingSize As System.Drawing.Size) As System.Drawing.Size

    ' On the overflow menu, a vertical strip or a strip that does not stretch there is no free
    ' width to fill.
    If (Me.IsOnOverflow Or Me.Owner.Orientation = Orientation.Vertical Or Not Me.Owner.Stretch) Then
      Return Me.DefaultSize
    End If

    Dim availableWidth As Integer = Me.Owner.DisplayRectangle.Width

    If Me.Owner.OverflowButton.Visible = True Then
      availableWidth = availableWidth _
                       - Me.Owner.OverflowButton.Width _
                       - Me.Owner.OverflowButton.Margin.Horizontal
    End If

    Dim springBoxCount As Integer = 0

    For Each item As ToolStripItem In Me.Owner.Items
      If item.IsOnOverflow Then
        Continue For
      End If
      ' Spring boxes give up only their margins here, because their own width is the value being
      ' worked out.
      If TypeOf item Is ToolStripSpringTextBox Then
        springBoxCount = springBoxCount + 1
        availableWidth = availableWidth - item.Margin.Horizontal

      Else
        availableWidth = availableWidth _
                         - item.Width _
                         - item.Margin.Horizontal
      End If
    Next item

    ' For example, with a display width of 500, no overflow button, one 50-wide button with a
    ' margin of 2, and two spring boxes with margins of 2 each, the width is 500-52-2-2 = 444, and
    ' each box gets 444/2 = 222.
    If springBoxCount > 1 Then
      availableWidth = CInt(availableWidth / springBoxCount)
    End If

    If availableWidth < Me.DefaultSize.Width Then
      availableWidth = Me.DefaultSize.Width
    End If

    ' The base preferred size keeps its height, and only the width is replaced.
    Dim size As Size = MyBase.GetPreferredSize(constrainingSize)
    size.Width = availableWidth
    Return size
  End Function

End Class
