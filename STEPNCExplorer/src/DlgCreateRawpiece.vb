' Lets the user set a rectangular rawpiece box for the item passed as wp, by its minimum and
' maximum X, Y and Z corners. Initialize must run first, because it stores the data object and id
' that every handler uses. It fills the six fields from the current rawpiece block or, failing
' that, from a bounding box chosen by the radio buttons. Preview draws the box in the main viewer
' and keeps it in previewGeom, which both close paths remove. OK checks all fields, then calls
' MakeRawBox between a geometry-changing notice and a reload notice.
Imports STEPNCLib

Public Class DlgCreateRawpiece
    Dim oStp As StpData
    Dim nId As Long

    ''' <summary>
    ''' Each coordinate getter parses its text box. On failure it shows a message and returns 0, so
    ''' a bad field can reach the preview as zero. The setter writes the value back as text.
    ''' </summary>
    Private Property x_min() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(XPadMin.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            XPadMin.Text = value.ToString
        End Set
    End Property

    Private Property y_min() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(YPadMin.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            YPadMin.Text = value.ToString
        End Set
    End Property
    Private Property z_min() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(ZPadMin.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            ZPadMin.Text = value.ToString
        End Set
    End Property

    Private Property x_max() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(XPadMax.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            XPadMax.Text = value.ToString
        End Set
    End Property

    Private Property y_max() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(YPadMax.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            YPadMax.Text = value.ToString
        End Set
    End Property

    Private Property z_max() As Double
        Get
            Dim x As Double

            Try
                x = Convert.ToDouble(ZPadMax.Text)
            Catch
                MsgBox("Invalid Value")
                x = 0
            End Try
            Return x
        End Get
        Set(ByVal value As Double)
            ZPadMax.Text = value.ToString
        End Set
    End Property


    Public Sub Initialize(ByVal data As StpData, ByVal wp As Long)
        oStp = data
        nId = wp

        ' This stays True unless an existing block was read, so a missing or unreadable block
        ' falls back to a computed bounding box.
        Dim nulldimension As Boolean = True

        Dim oldrp As Long = oStp.oApt.GetCurrentRawpiece

        If oldrp <> 0 Then 'The DialogBox has been opened when a Rawpiece is already existing

            Dim Wkp_pointmin_x As Double, Wkp_pointmin_y As Double, Wkp_pointmin_z As Double, Wkp_sizex As Double, Wkp_sizey As Double, Wkp_sizez As Double
            ' The block comes back as a minimum point plus sizes, so each maximum is min + size.
            ' For example, min x 10 with size 50 gives x_max 60.
            If oStp.oFind.GetWorkpieceBlock(oldrp, Wkp_pointmin_x, Wkp_pointmin_y, Wkp_pointmin_z, Wkp_sizex, Wkp_sizey, Wkp_sizez) Then

                nulldimension = False

                x_min = Wkp_pointmin_x
                y_min = Wkp_pointmin_y
                z_min = Wkp_pointmin_z
                x_max = Wkp_pointmin_x + Wkp_sizex
                y_max = Wkp_pointmin_y + Wkp_sizey
                z_max = Wkp_pointmin_z + Wkp_sizez
                
            End If

        End If

        If nulldimension Then
            ' Setting Checked raises CheckedChanged only when the value changes. The explicit call
            ' fills the fields even when the radio was already checked.
            Workpiece_radio.Checked = True
            Radio_CheckedChanged(Me, New System.EventArgs)
        End If


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim v As Double
        ' All six fields are test-parsed before any getter runs, so the getters' message and zero
        ' fallback never fire on commit. v is only a scratch target.
        If Not (Double.TryParse(XPadMin.Text, v) AndAlso Double.TryParse(YPadMin.Text, v) AndAlso Double.TryParse(ZPadMin.Text, v) AndAlso Double.TryParse(XPadMax.Text, v) AndAlso Double.TryParse(YPadMax.Text, v) AndAlso Double.TryParse(ZPadMax.Text, v)) Then
            MsgBox("Invalid Value")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' The change notice comes before MakeRawBox and the reload notice after it, bracketing the
        ' model edit.
        oStp.NotifyGeometryChanging(Me)

        oStp.oApt.MakeRawBox(nId, x_min, y_min, z_min, x_max, y_max, z_max)

        oStp.NotifyCompleteReload(Me, True, True)

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Dim previewGeom As GeomView.SGShell = Nothing
    Private Sub PreviewBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewBtn.Click

        ' Any earlier preview shell is deleted before a new one is added, so only one preview is
        ' shown at a time.
        If previewGeom Is Nothing Then
            previewGeom = Main.ctlExplore.ViewCtl.AddSGBox(x_min, x_max, y_min, y_max, z_min, z_max, previewGeom)
        Else
            Main.ctlExplore.ViewCtl.DeleteSGShell(previewGeom)
            previewGeom = Nothing
            previewGeom = Main.ctlExplore.ViewCtl.AddSGBox(x_min, x_max, y_min, y_max, z_min, z_max, previewGeom)
        End If
        Main.Refresh()
    End Sub

    ''' <summary>
    ''' Shadows the form's Close so the preview shell is removed before closing. FormClosed repeats
    ''' this cleanup for closes that bypass this method.
    ''' </summary>
    Public Overloads Sub Close()
        If Not previewGeom Is Nothing Then Main.ctlExplore.ViewCtl.DeleteSGShell(previewGeom) : previewGeom = Nothing
        Main.Refresh()
        MyBase.Close()
    End Sub

    Private Sub DlgCreateRawpiece_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not previewGeom Is Nothing Then
            Main.ctlExplore.ViewCtl.DeleteSGShell(previewGeom)
            previewGeom = Nothing
            Main.Refresh()
        End If
    End Sub

    Private Sub Radio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Workpiece_radio.CheckedChanged, Toolpath_radio.CheckedChanged
        ' CheckedChanged can fire before Initialize stores the data, so the handler does nothing
        ' until oStp is set.
        If oStp Is Nothing Then Exit Sub
        Dim p_minx As Double, p_maxx As Double, p_miny As Double, p_maxy As Double, p_minz As Double, p_maxz As Double

        If Workpiece_radio.Checked Then

            ' The workpiece option takes the viewer's bounding box of the executable's to-be
            ' workpiece. The toolpath option takes the bounding box of the toolpaths for nId.
            Dim exewtbID As Long = oStp.oFind.GetExecutableWorkpieceToBe(nId)

            Main.ctlExplore.ViewCtl.GetBBox(exewtbID, p_minx, p_maxx, p_miny, p_maxy, p_minz, p_maxz)

        ElseIf Toolpath_radio.Checked Then

            Main.ctlExplore.ViewCtl.GetToolpathBBox(nId, p_minx, p_maxx, p_miny, p_maxy, p_minz, p_maxz)

        Else
            ' With neither option checked, the fields are left unchanged.
            Exit Sub
        End If

        x_min = p_minx
        x_max = p_maxx
        y_min = p_miny
        y_max = p_maxy
        z_min = p_minz
        z_max = p_maxz

    End Sub

End Class
