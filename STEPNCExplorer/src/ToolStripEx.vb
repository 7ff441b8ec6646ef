Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class ToolStripEx : Inherits ToolStrip

#Region "Constructors"
  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal ParamArray items As ToolStripItem())
    MyBase.New(items)
  End Sub
#End Region

  ''' <summary>
  ''' Restore the focus if it is lost to another control baceuase they are clicked on (via D:AppL)
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    Const WM_MOUSEACTIVATE As Int32 = &H21
    ' Take focus when the strip is clicked while focus is elsewhere. The message still goes to the
    ' base handler afterwards.
    If m.Msg = WM_MOUSEACTIVATE AndAlso Me.CanFocus AndAlso Not Me.Focused Then Me.Focus()
    MyBase.WndProc(m)
  End Sub
End Class
