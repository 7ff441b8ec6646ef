' Holds a single face id picked from the main explorer window and shows it as label text, with a
' delete button to clear it. Initialize must run first, because the label text comes from the
' StpData taken from the explorer control. Every assignment to FaceID, whether from AddFace,
' DeleteFace or the delete button, redraws the label. Clicking the text box only raises
' EnablePickClick, so the host decides what picking means.
Option Strict Off
Option Explicit On
Public Class CtlFaceSingle
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Highlight colour handed to ColorInstance by HiliteFace.
    ''' </summary>
    Private Const COLOR_HILITE_FACE As Integer = 16777088

    Dim oCtl As CtlSTEPNCExplore
    Dim oStp As StpData

    Dim nFaceID As Long
    Dim bEnablePick As Boolean

    Public Event EnablePickClick(ByVal sender As Object)

    Public Property FaceID() As Long
        Get
            FaceID = nFaceID
        End Get
        Set(ByVal Value As Long)
            nFaceID = Value
            ' Redraws even when the new id equals the old one.
            UpdateDisplay()
        End Set
    End Property

    Public Property Label() As String
        Get
            Label = txtPick.Text
        End Get
        Set(ByVal Value As String)
            txtPick.Text = Value
        End Set
    End Property

    Public Property EnablePick() As Boolean
        Get
            EnablePick = bEnablePick
        End Get
        Set(ByVal Value As Boolean)
            ' Skipping an unchanged value also skips the colour, button and label refresh below.
            If bEnablePick = Value Then
                Exit Property
            End If
            bEnablePick = Value

            lblFace.BackColor = IIf(Value, SystemColors.Window, _
                                           SystemColors.Control)
            cmdDelete.Enabled = Value
            UpdateDisplay()
        End Set
    End Property

    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oCtl = ctl
        oStp = ctl.Data
        ' The field is set directly rather than through FaceID, so the label is redrawn only by
        ' the EnablePick setter, and that setter redraws only when the flag actually changes.
        nFaceID = 0
        EnablePick = True
    End Sub

    Private Sub UpdateDisplay()
        ' Zero means no face; the placeholder depends on whether picking is on.
        If nFaceID = 0 Then
            If EnablePick Then
                lblFace.Text = "(PICK FROM MAIN WINDOW)"
            Else
                lblFace.Text = "(none)"
            End If
        Else
            Dim sGeomType As String
            ' For example, id 42 with type "plane" shows "Face #42 (plane)", while an
            ' axis2_placement_3d shows "Axis Placement #42".
            sGeomType = oStp.oTol.GetFaceMeasureGeometryType(nFaceID)
            If sGeomType = "axis2_placement_3d" Then
                lblFace.Text = String.Format("Axis Placement #{0}", nFaceID)
            Else
                lblFace.Text = String.Format("Face #{0} ({1})", nFaceID, sGeomType)
            End If
        End If
    End Sub

    Public Function AddFace(ByVal nId As Long) As Boolean
        FaceID = nId
        ' Drops the main view's selection once the pick is stored.
        oCtl.ViewCtl.ClearSelection()
        Return True
    End Function

    Public Sub DeleteFace(ByVal nId As Long)
        ' Only clears when the removed id is the one held here.
        If FaceID = nId Then
            FaceID = 0
        End If
    End Sub

    Private Sub HiliteFace(ByVal nId As Long)
        ' Clears the selection first, so an id of 0 just removes any highlight.
        oCtl.ViewCtl.ClearSelection()
        If nId <> 0 Then
            oCtl.ViewCtl.ColorInstance(nId, COLOR_HILITE_FACE)
        End If
    End Sub

    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        FaceID = 0
    End Sub

    Private Sub txtPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPick.Click
        RaiseEvent EnablePickClick(Me)
    End Sub

End Class
