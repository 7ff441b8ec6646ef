''' <summary>
''' A palette window that shows where the tool is (position, direction, feed, spindle speed and
''' progress along the path), or the coordinates of a picked face. Lengths and feeds are converted
''' to a unit system the user picks, and positions can optionally be shown in the setup frame.
''' Initialize subscribes to the explorer control's PositionChanged and PositionUnknown events,
''' which drive ShowToolPos and ClearPos; closing the form unhooks them and saves the frame choice.
''' Two shared settings, bSetupWCS and eUnitSystem, are set from toolbar dropdowns, and each change
''' relabels the dropdown and redraws. The progress bar also works as a scrubber that sets the
''' view's time parameter.
''' </summary>
Public Class PalPosition

#Region "Declarations"

    ''' <summary>
    ''' ShowToolPos formats X, Y and Z with infmt whatever the unit, while ShowFacePos uses mmfmt;
    ''' the second placeholder carries the unit name.
    ''' </summary>
    Private Const infmt As String = "{0:0.0#####} {1}"
    Private Const mmfmt As String = "{0:0.0###} {1}"
    Private Const ijkfmt As String = "{0:0.0#####}"

    Private oCtl As CtlSTEPNCExplore
    Private oStp As StpData

    Private bSetupWCS As Boolean
    ''' <summary>
    ''' UnitUnknown means lengths and feeds are shown in the file's own units, labelled "Unit: File"
    ''' by RefreshUnit.
    ''' </summary>
    Private eUnitSystem As Utilities.UnitType = Utilities.UnitType.UnitUnknown

    ' This can be used to initialize from elsewhere
    Public Sub Initialize(ByRef ctl As CtlSTEPNCExplore)
        oStp = ctl.Data
        oCtl = ctl

        ' hookup to position-change events
        AddHandler oCtl.PositionChanged, AddressOf Me.ExplorePositionChanged
        AddHandler oCtl.PositionUnknown, AddressOf Me.ExplorePositionUnknown

        ' ClearPos does nothing while the palette is hidden, so this only resets fields on an
        ' already visible form.
        ClearPos()

        bSetupWCS = UserSettings.QueryBoolean("Settings", "Show Setup Transforms", False)
        ' Sets the dropdown label and, when visible, redraws using the restored frame choice.
        RefreshWCS()
    End Sub

    ' This can be used to verify initialization from within the dialog
    Public Sub InitializeIfNeeded(ByVal ctl As CtlSTEPNCExplore)
        If oCtl Is Nothing Then Initialize(ctl)
    End Sub

#End Region

#Region "Window"

    Private Sub DlgFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Exceptions are swallowed so a failure while saving settings cannot stop the form from
        ' closing.
        Try
            ' unhook from position-change events
            RemoveHandler oCtl.PositionChanged, AddressOf Me.ExplorePositionChanged
            RemoveHandler oCtl.PositionUnknown, AddressOf Me.ExplorePositionUnknown

            ' Saved under the same key Initialize reads, so the frame choice carries over to the
            ' next session.
            UserSettings.SaveBoolean("Settings", "Show Setup Transforms", bSetupWCS)

            PaletteFormClosing(e)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pulls the current process id, path parameter, position, direction, feed, feed override and
    ''' spindle speed from the view control. It then converts them to display units and fills every
    ''' field; a process id of 0 clears the fields instead.
    ''' </summary>
    Public Sub ShowToolPos()
        If Not Me.Visible Then Exit Sub

        If oCtl Is Nothing Then Exit Sub

        Dim dMaxT, dT As Double
        dMaxT = oCtl.ViewCtl.GetMaxT()
        Dim lPid As Long
        Dim dX, dY, dZ, dI, dJ, dK, dF, dBaseF, dS As Double
        oCtl.ViewCtl.GetCurrentPos(lPid, dT, dX, dY, dZ, dI, dJ, dK, dF, dBaseF, dS)

        ' rotate XYZ if needed
        If bSetupWCS Then oCtl.ViewCtl.GetCurrentPosSetup(dX, dY, dZ, dI, dJ, dK)

        Dim sDistUnitSystemName, sFeedUnitSystemName As String
        Dim eDistUnitType, eFeedUnitType, eDistUnitTarget, eFeedUnitTarget As Utilities.UnitType
        Dim sSpeedUnitSystemName As String

        sDistUnitSystemName = String.Empty
        sFeedUnitSystemName = String.Empty

        ' if nc data, convert XYZ to display unit
        If lPid <> 0 Then
            Dim dFactor As Double 'conversion factor

            ' Units are looked up for this process id, so each operation is converted from its own
            ' declared units.
            Dim sDistUnitFileName As String = oStp.oFind.GetExecutableDistanceUnit(lPid)
            Dim sFeedUnitFileName As String = oStp.oFind.GetProcessFeedUnit(lPid)
            eDistUnitType = Utilities.UnitForName(sDistUnitFileName)
            eFeedUnitType = Utilities.UnitForName(sFeedUnitFileName)

            eDistUnitTarget = Utilities.ConvertUnitSystem(eDistUnitType, eUnitSystem)
            eFeedUnitTarget = Utilities.ConvertUnitSystem(eFeedUnitType, eUnitSystem)

            ' adjust for unit system
            If eDistUnitType <> eDistUnitTarget Then
                ' Only X, Y and Z are scaled; I, J and K form a direction and are shown unchanged.
                dFactor = Utilities.ConvertUnitFactor(eDistUnitType, eDistUnitTarget)
                dX *= dFactor
                dY *= dFactor
                dZ *= dFactor
            End If
            If eFeedUnitType <> eFeedUnitTarget Then
                dFactor = Utilities.ConvertUnitFactor(eFeedUnitType, eFeedUnitTarget)
                dF *= dFactor
            End If

            sDistUnitSystemName = Utilities.UnitName(eDistUnitTarget)
            sFeedUnitSystemName = Utilities.UnitName(eFeedUnitTarget)

            ' When the target unit has no display name, the raw unit name from the file is shown
            ' with " (unknown)".
            If String.IsNullOrEmpty(sDistUnitSystemName) Then sDistUnitSystemName = sDistUnitFileName & " (unknown)"
            If String.IsNullOrEmpty(sFeedUnitSystemName) Then sFeedUnitSystemName = sFeedUnitFileName & " (unknown)"
        Else
            ' A process id of 0 means no NC data under the tool, so the fields reset and nothing
            ' is formatted.
            ClearPos()
            Exit Sub
        End If

        Dim sFmt As String
        sFmt = infmt
        txtXpos.Text = String.Format(sFmt, dX, sDistUnitSystemName)
        txtYpos.Text = String.Format(sFmt, dY, sDistUnitSystemName)
        txtZpos.Text = String.Format(sFmt, dZ, sDistUnitSystemName)
        txtIpos.Text = String.Format(ijkfmt, dI)
        txtJpos.Text = String.Format(ijkfmt, dJ)
        txtKpos.Text = String.Format(ijkfmt, dK)

        ' dBaseF is a feed override multiplier. For example, dF = 100 and dBaseF = 1.5 shows a
        ' feed of 150 with "(150%)", and the base field shows 100.
        If dBaseF <> 1 Then
            txtFeed.Text = Utilities.FeedAsString(dF * dBaseF, sFeedUnitSystemName) & " (" & CInt(dBaseF * 100) & "%)"
            txtBase.Text = Utilities.FeedAsString(dF, sFeedUnitSystemName)
        Else
            txtFeed.Text = Utilities.FeedAsString(dF, sFeedUnitSystemName)
            txtBase.Text = "same"
        End If

        sSpeedUnitSystemName = oStp.oFind.GetProcessSpeedUnit(lPid)
        txtSpindle.Text = Utilities.SpindleAsString(dS, sSpeedUnitSystemName)

        ' For example, dT = 25 and dMaxT = 200 show "25 / 200" and a bar value of CInt(12.5) = 12,
        ' since CInt rounds halves to even.
        txtDist.Text = String.Format("{0:0.#} / {1:0.#}", dT, dMaxT)
        ' Guards the division, because a zero maximum would give NaN or Infinity and CInt would
        ' throw.
        If dMaxT = 0 Then
            progbar.Value = 0
        Else
            progbar.Value = CInt(dT / dMaxT * 100)
        End If
    End Sub

    ''' <summary>
    ''' Always uses the distance unit of the main workplan, since a face has no process of its own.
    ''' The point goes to the view notice and, if the palette is visible, into the fields; the feed
    ''' and spindle boxes are reused for the face number and frame name.
    ''' </summary>
    Public Sub ShowFacePos(ByVal nId As Long, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If oStp Is Nothing Then Exit Sub

        Dim sTransform As String = "Part Space"
        ' rotate XYZ if needed
        If bSetupWCS Then
            oCtl.ViewCtl.TransformToSetupWCS(x, y, z)
            sTransform = "Setup WCS"
        End If

        Dim sDistUnitSystemName As String
        Dim sDistUnitFileName As String
        Dim eDistUnitType, eDistUnitTarget As Utilities.UnitType

        sDistUnitFileName = oStp.oFind.GetExecutableDistanceUnit(oStp.oFind.GetMainWorkplan)
        eDistUnitType = Utilities.UnitForName(sDistUnitFileName)
        eDistUnitTarget = Utilities.ConvertUnitSystem(eDistUnitType, eUnitSystem)
        If eDistUnitType <> eDistUnitTarget Then
            Dim dFactor As Double = Utilities.ConvertUnitFactor(eDistUnitType, eDistUnitTarget)
            x *= dFactor
            y *= dFactor
            z *= dFactor
        End If
        sDistUnitSystemName = Utilities.UnitName(eDistUnitTarget)
        If String.IsNullOrEmpty(sDistUnitSystemName) Then sDistUnitSystemName = sDistUnitFileName & " (unknown)"
        ' Posted before the visibility check, so the view's notice shows the picked point even
        ' when the palette is hidden.
        oCtl.DoViewNotice(String.Format("X: {0:0.0###} {3} Y: {1:0.0###} {3} Z: {2:0.0###} {3}  ({4})", x, y, z, sDistUnitSystemName, sTransform))

        If Not Me.Visible Then Exit Sub

        txtXpos.Text = String.Format(mmfmt, x, sDistUnitSystemName)
        txtYpos.Text = String.Format(mmfmt, y, sDistUnitSystemName)
        txtZpos.Text = String.Format(mmfmt, z, sDistUnitSystemName)
        ' A picked face point has no tool direction, so I, J and K are blanked.
        txtIpos.Text = "---"
        txtJpos.Text = "---"
        txtKpos.Text = "---"
        txtSpindle.Text = String.Format("In {0}", sTransform)
        txtFeed.Text = "Face #" & nId
        txtBase.Text = oStp.oTol.GetFaceMeasureGeometryType(nId)
        txtDist.Text = ""
    End Sub

    ''' <summary>
    ''' Resets to the origin with a +Z direction; txtBase is left as it was.
    ''' </summary>
    Public Sub ClearPos()
        If Not Me.Visible Then Exit Sub

        txtXpos.Text = "0.0"
        txtYpos.Text = "0.0"
        txtZpos.Text = "0.0"
        txtIpos.Text = "0"
        txtJpos.Text = "0"
        txtKpos.Text = "1"
        txtFeed.Text = "- -"
        txtSpindle.Text = "- -"
        txtDist.Text = "- -"
        progbar.Value = 0
    End Sub

    ''' <summary>
    ''' Maps the bar's 0 to 100 range onto 0 to dMaxT: with dMaxT = 200 and a value of 25, dT = 50.
    ''' ShowToolPos then redraws for the new time.
    ''' </summary>
    Private Sub progbar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles progbar.Scroll
        If Not Me.Visible Then Exit Sub

        If oCtl Is Nothing Then Exit Sub

        Dim dMaxT As Double
        dMaxT = oCtl.ViewCtl.GetMaxT()
        If progbar.Value = 0 Then
            oCtl.ViewCtl.SetT(0.0)
        Else
            Dim dT As Double
            dT = dMaxT / 100 * progbar.Value
            oCtl.ViewCtl.SetT(dT)
        End If

        ShowToolPos()
    End Sub

    Private Sub ExplorePositionChanged(ByVal sender As Object)
        ShowToolPos()
    End Sub

    Private Sub ExplorePositionUnknown(ByVal sender As Object)
        ClearPos()
    End Sub

    ''' <summary>
    ''' ShowToolPos and ClearPos skip work while hidden, so fields are refreshed on becoming
    ''' visible; the layout is also restored or saved.
    ''' </summary>
    Private Sub DlgVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then ShowToolPos()
        PaletteVisibleChanged()
    End Sub

    Private Sub RefreshWCS()
        If bSetupWCS Then
            tb_wcs.Text = "Setup WCS"
        Else
            tb_wcs.Text = "Part Space"
        End If
        If Me.Visible Then ShowToolPos()
    End Sub
    ''' <summary>
    ''' Check marks are worked out from bSetupWCS just before the menu opens, so no separate menu
    ''' state has to be kept in step.
    ''' </summary>
    Private Sub WCS_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_wcs.DropDownOpening
        tb_wcs_part.Checked = Not bSetupWCS
        tb_wcs_setup.Checked = bSetupWCS
    End Sub
    Private Sub WCSPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_wcs_part.Click
        bSetupWCS = False
        RefreshWCS()
    End Sub
    Private Sub WCSSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_wcs_setup.Click
        bSetupWCS = True
        RefreshWCS()
    End Sub

    ''' <summary>
    ''' Only three unit values are handled; any other value leaves the label unchanged.
    ''' </summary>
    Private Sub RefreshUnit()
        Select Case eUnitSystem
            Case Utilities.UnitType.UnitUnknown : tb_unit.Text = "Unit: File"
            Case Utilities.UnitType.UnitInch : tb_unit.Text = "Unit: inch"
            Case Utilities.UnitType.UnitMM : tb_unit.Text = "Unit: mm"
        End Select
        If Me.Visible Then ShowToolPos()
    End Sub
    ''' <summary>
    ''' Same approach as the frame dropdown: checks are derived from eUnitSystem when the menu
    ''' opens.
    ''' </summary>
    Private Sub Unit_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_unit.DropDownOpening
        tb_unit_asis.Checked = (eUnitSystem = Utilities.UnitType.UnitUnknown)
        tb_unit_in.Checked = (eUnitSystem = Utilities.UnitType.UnitInch)
        tb_unit_mm.Checked = (eUnitSystem = Utilities.UnitType.UnitMM)
    End Sub
    Private Sub UnitFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_unit_asis.Click
        eUnitSystem = Utilities.UnitType.UnitUnknown
        RefreshUnit()
    End Sub
    Private Sub UnitIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_unit_in.Click
        eUnitSystem = Utilities.UnitType.UnitInch
        RefreshUnit()
    End Sub
    Private Sub UnitMM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_unit_mm.Click
        eUnitSystem = Utilities.UnitType.UnitMM
        RefreshUnit()
    End Sub
#End Region

#Region "Palette Handling"

    ' Common routine to show this palette
    Public Sub ShowPalette(ByRef ctl As CtlSTEPNCExplore)
        ' Runs Initialize on every call, then shows the palette owned by the main form so it stays
        ' above it.
        Initialize(ctl)
        Me.Show(My.Forms.Main.FindForm())
    End Sub
    Public Sub ClosePalette()
        Me.Close()
    End Sub

    ' Find out whether this dialog has been shown before 
    Public Function WasVisible(Optional ByVal dflt As Boolean = True) As Boolean
        ' Reads the Shown flag stored per window title by PaletteFormClosing, with dflt used when
        ' nothing is stored.
        Return UserSettings.QueryBoolean("Forms\" & Me.Text, "Shown", dflt)
    End Function

    Private Sub PaletteVisibleChanged()
        ' Skipped in the designer so layout settings are not read or written there.
        If Me.DesignMode Then Exit Sub
        Dim frm As System.Windows.Forms.Form
        If Me.Visible Then 'Show
            frm = Me
            Utilities.RestoreFormLayout(frm, "")
        Else 'Hide
            frm = Me
            Utilities.SaveFormLayout(frm, "")
        End If
    End Sub
    Private Sub PaletteFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Skipped in the designer, like PaletteVisibleChanged.
        If Me.DesignMode Then Exit Sub

        'Save "shown" value
        UserSettings.SaveBoolean("Forms\" & Me.Text, "Shown", Me.Visible And e.CloseReason <> System.Windows.Forms.CloseReason.UserClosing)
        ' The Shown flag just saved is true only if the palette was visible and the user did not
        ' close it, so WasVisible reports a palette left open at application exit as shown.
        If Me.Visible Then
            'Save size & location if "shown"
            Dim frm As System.Windows.Forms.Form = Me
            ' Size and position are saved only while visible, and the main toolbar is refreshed so
            ' its check mark matches.
            Utilities.SaveFormLayout(frm, "")
            'Update menu check
            My.Forms.Main.RefreshToolbar()
        End If
    End Sub
#End Region
End Class
