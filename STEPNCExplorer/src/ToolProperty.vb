''' <summary>
''' Holds one property of one machining tool, cached from the StpData model, and writes edits back
''' to it. The constructor that takes a property type fills the cache through RefreshValues, which
''' reads values, units, tolerance bounds and reasons from oStp.oFind and advice from oStp.oTol; the
''' other constructor leaves the type Unknown with everything cleared. Each cached value is paired
''' with a Set flag that says whether the model supplied it. The Format and ToString methods turn
''' the cache into display text. The Put and Assign methods write through oStp.oProcess or oStp.oApt
''' and then call oStp.Changed. Shared helpers validate input text and map types to display names
''' and tags.
''' </summary>
Friend Class ToolProperty

    ''' <summary>
    ''' Model this object reads from and writes to. Every lookup and every change goes through its
    ''' oFind, oTol, oProcess and oApt members.
    ''' </summary>
    Private oStp As StpData

    ''' <summary>
    ''' Identity of the cached property: the tool id passed to every model call, and which property
    ''' of that tool is cached. Changing either field does not reload the values, so call
    ''' RefreshValues afterwards.
    ''' </summary>
    Public Toolid As Long
    Public PropType As ToolPropertyType

    ''' <summary>
    ''' Each value below is paired with a Set flag. When the flag is False, the value is only the
    ''' placeholder ClearValues left (0, empty string or False), and the display methods skip it.
    ''' NominalValue carries every numeric property, including the flute and thread taper counts.
    ''' </summary>
    Public NominalValue As Double
    Public NominalSet As Boolean

    ''' <summary>
    ''' Unit text read from the model for numeric properties. FormatNominal appends it after the
    ''' number when it is not empty.
    ''' </summary>
    Public UnitsValue As String

    ''' <summary>
    ''' Measured value, read only for Diameter, FunctionalLength and CornerRadius, the same three
    ''' types SupportsCurrent accepts.
    ''' </summary>
    Public CurrentValue As Double
    Public CurrentSet As Boolean

    ''' <summary>
    ''' Value advised by oStp.oTol, read only for Diameter, FunctionalLength and CornerRadius.
    ''' </summary>
    Public AdvisedValue As Double
    Public AdvisedSet As Boolean

    ''' <summary>
    ''' Tolerance bounds with their reason text. A reason is fetched only when its bound is set, and
    ''' RefreshValues forces an unset bound back to 0.
    ''' </summary>
    Public LowerValue As Double
    Public LowerReason As String
    Public LowerSet As Boolean

    Public UpperValue As Double
    Public UpperReason As String
    Public UpperSet As Boolean

    ''' <summary>
    ''' Text value for HandOfCut, Material, MaterialStandard, ThreadForm, ToolNumber and the
    ''' ToolRefData name. NominalToString falls back to it when no numeric nominal is set.
    ''' </summary>
    Public DescValue As String
    Public DescSet As Boolean

    ''' <summary>
    ''' Second text value, used only by ToolRefData. It is shown in the tooltip and written
    ''' separately through AssignSTRL.
    ''' </summary>
    Public STRLValue As String
    Public STRLSet As Boolean

    ''' <summary>
    ''' Flag value used only by ThroughCoolant.
    ''' </summary>
    Public BoolValue As Boolean
    Public BoolSet As Boolean

    ''' <summary>
    ''' Six significant digits: 12.3456789 shows as 12.3457 and 1234567 as 1.23457E+06. The Format
    ''' methods repeat the same G6 pattern inline.
    ''' </summary>
    Private Const numfmt As String = "{0:G6}"

    ''' <summary>
    ''' Builds a live property and loads it at once, so the fields reflect the model as it stood at
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal stp As STEPNCExplorer.StpData, ByVal nId As Long, ByVal typ As STEPNCExplorer.ToolPropertyType)
        oStp = stp
        Toolid = nId
        PropType = typ
        RefreshValues()
    End Sub

    ''' <summary>
    ''' Builds a placeholder with type Unknown and reads nothing from the model. RefreshValues on it
    ''' would only clear the fields, since no Case matches Unknown.
    ''' </summary>
    Public Sub New(ByVal stp As STEPNCExplorer.StpData, ByVal nId As Long)
        oStp = stp
        Toolid = nId
        PropType = ToolPropertyType.Unknown
        ClearValues()
    End Sub

    ''' <summary>
    ''' Resets every value and flag to its empty state. RefreshValues calls it first so that values
    ''' from an earlier type or an earlier read cannot survive into a property that no longer sets
    ''' them.
    ''' </summary>
    Public Sub ClearValues()
        NominalValue = 0
        NominalSet = False

        UnitsValue = String.Empty

        CurrentValue = 0
        CurrentSet = False

        AdvisedValue = 0
        AdvisedSet = False

        LowerValue = 0
        LowerReason = String.Empty
        LowerSet = False

        UpperValue = 0
        UpperReason = String.Empty
        UpperSet = False

        DescValue = String.Empty
        DescSet = False

        STRLValue = String.Empty
        STRLSet = False

        BoolValue = False
        BoolSet = False
    End Sub

    ''' <summary>
    ''' Rereads the cache for the current Toolid and PropType. Each getter reports through a ByRef
    ''' Boolean whether the model holds the value, and that flag is copied into the matching Set
    ''' field right after the call, which is why b1 and b2 can be reused from call to call. Types
    ''' with no Case, such as Unknown, end with everything cleared.
    ''' </summary>
    Public Sub RefreshValues()
        ClearValues()
        Dim b1 As Boolean, b2 As Boolean    'b1 = cur or des, b2 = nom or cut
        Select Case PropType
            Case ToolPropertyType.Diameter
                ' One call returns the current value and, through its ByRef arguments, the nominal
                ' value plus both flags. b2 is copied to NominalSet before the advice call below
                ' reuses it.
                CurrentValue = oStp.oFind.GetToolCurrentDiameter(Toolid, b2, b1, NominalValue)
                CurrentSet = b1
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolDiameterUnit(Toolid)

                ' Advice comes from oStp.oTol rather than oFind. From here on, b2 reports whether
                ' advice exists.
                AdvisedValue = oStp.oTol.GetToolDiameterAdvice(Toolid, b2)
                AdvisedSet = b2

                LowerValue = oStp.oFind.GetToolDiameterLower(Toolid, b1)
                LowerSet = b1
                ' The reason getter also writes b1, but LowerSet has already been copied, so the
                ' bound's flag is not disturbed.
                If LowerSet Then LowerReason = oStp.oFind.GetToolDiameterLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolDiameterUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolDiameterUpperReason(Toolid, b1)

            Case ToolPropertyType.FunctionalLength
                CurrentValue = oStp.oFind.GetToolCurrentLength(Toolid, b2, b1, NominalValue)
                CurrentSet = b1
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolFunctionalLengthUnit(Toolid)

                AdvisedValue = oStp.oTol.GetToolLengthAdvice(Toolid, b2)
                AdvisedSet = b2

                LowerValue = oStp.oFind.GetToolLengthLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolLengthLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolLengthUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolLengthUpperReason(Toolid, b1)

            Case ToolPropertyType.AssemblyLength
                ' AssemblyLength has a nominal value and bounds but no current or advised value,
                ' so those fields stay cleared.
                NominalValue = oStp.oFind.GetToolOverallAssemblyLength(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolOverallAssemblyLengthUnit(Toolid)

                LowerValue = oStp.oFind.GetToolOverallLengthLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolOverallLengthLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolOverallLengthUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolOverallLengthUpperReason(Toolid, b1)

            Case ToolPropertyType.CornerRadius
                CurrentValue = oStp.oFind.GetToolCurrentCornerRadius(Toolid, b2, b1, NominalValue)
                CurrentSet = b1
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolCornerRadiusUnit(Toolid)

                AdvisedValue = oStp.oTol.GetToolRadiusAdvice(Toolid, b2)
                AdvisedSet = b2

                LowerValue = oStp.oFind.GetToolRadiusLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolRadiusLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolRadiusUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolRadiusUpperReason(Toolid, b1)

            Case ToolPropertyType.TaperAngle
                NominalValue = oStp.oFind.GetToolTaperAngle(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolTaperAngleUnit(Toolid)

                LowerValue = oStp.oFind.GetToolTaperAngleLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolTaperAngleLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolTaperAngleUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolTaperAngleUpperReason(Toolid, b1)

            Case ToolPropertyType.TipAngle
                NominalValue = oStp.oFind.GetToolTipAngle(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolTipAngleUnit(Toolid)

                LowerValue = oStp.oFind.GetToolTipAngleLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolTipAngleLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolTipAngleUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolTipAngleUpperReason(Toolid, b1)

            Case ToolPropertyType.FluteCount
                ' The count is stored in the Double NominalValue, so a flute count of 4 displays
                ' as 4 under G6.
                NominalValue = oStp.oFind.GetToolFluteNumber(Toolid, b2)
                NominalSet = b2

            Case ToolPropertyType.FluteLength
                NominalValue = oStp.oFind.GetToolFluteLength(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolFluteLengthUnit(Toolid)

                LowerValue = oStp.oFind.GetToolFluteLengthLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolFluteLengthLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolFluteLengthUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolFluteLengthUpperReason(Toolid, b1)

            Case ToolPropertyType.HandOfCut
                ' Text properties fill DescValue and DescSet instead of the nominal fields, so
                ' NominalToString reaches them through its second check.
                DescValue = oStp.oFind.GetToolHandOfCut(Toolid, b1)
                DescSet = b1

            Case ToolPropertyType.Material
                DescValue = oStp.oFind.GetToolMaterial(Toolid, b1)
                DescSet = b1

            Case ToolPropertyType.MaterialStandard
                DescValue = oStp.oFind.GetToolMaterialStandard(Toolid, b1)
                DescSet = b1

            Case ToolPropertyType.ThroughCoolant
                ' The model returns a number here. CBool turns any nonzero result into True and 0
                ' into False, which matches the -1 and 0 that AssignNominal writes.
                BoolValue = CBool(oStp.oFind.GetToolCoolantThroughTool(Toolid, b1))
                BoolSet = b1

            Case ToolPropertyType.ExpectedLife
                NominalValue = oStp.oFind.GetToolExpectedLife(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolExpectedLifeUnit(Toolid)

                LowerValue = oStp.oFind.GetToolExpectedLifeLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolExpectedLifeLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolExpectedLifeUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolExpectedLifeUpperReason(Toolid, b1)

            Case ToolPropertyType.ThreadPitch
                NominalValue = oStp.oFind.GetToolThreadPitch(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolThreadPitchUnit(Toolid)

                LowerValue = oStp.oFind.GetToolThreadPitchLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolThreadPitchLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolThreadPitchUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolThreadPitchUpperReason(Toolid, b1)

            Case ToolPropertyType.ThreadSize
                NominalValue = oStp.oFind.GetToolThreadSize(Toolid, b2)
                NominalSet = b2

                UnitsValue = oStp.oFind.GetToolThreadSizeUnit(Toolid)

                LowerValue = oStp.oFind.GetToolThreadSizeLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolThreadSizeLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolThreadSizeUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolThreadSizeUpperReason(Toolid, b1)

            Case ToolPropertyType.ThreadTaperCount
                NominalValue = oStp.oFind.GetToolThreadTaperCount(Toolid, b2)
                NominalSet = b2

            Case ToolPropertyType.ThreadForm
                DescValue = oStp.oFind.GetToolThreadFormType(Toolid, b1)
                DescSet = b1

            Case ToolPropertyType.RecommendedFeed
                ' Feed and speed read their nominal through b1 rather than b2, and their unit
                ' getter takes a flag as well. b1 is overwritten again by the bound getters only
                ' after NominalSet has been copied.
                NominalValue = oStp.oFind.GetToolRecommendedFeed(Toolid, b1)
                NominalSet = b1

                UnitsValue = oStp.oFind.GetToolRecommendedFeedUnit(Toolid, b1)

                LowerValue = oStp.oFind.GetToolRecommendedFeedLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolRecommendedFeedLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolRecommendedFeedUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolRecommendedFeedUpperReason(Toolid, b1)

            Case ToolPropertyType.RecommendedSpeed
                NominalValue = oStp.oFind.GetToolRecommendedSpeed(Toolid, b1)
                NominalSet = b1

                UnitsValue = oStp.oFind.GetToolRecommendedSpeedUnit(Toolid, b1)

                LowerValue = oStp.oFind.GetToolRecommendedSpeedLower(Toolid, b1)
                LowerSet = b1
                If LowerSet Then LowerReason = oStp.oFind.GetToolRecommendedSpeedLowerReason(Toolid, b1)

                UpperValue = oStp.oFind.GetToolRecommendedSpeedUpper(Toolid, b1)
                UpperSet = b1
                If UpperSet Then UpperReason = oStp.oFind.GetToolRecommendedSpeedUpperReason(Toolid, b1)

            Case ToolPropertyType.ToolNumber
                ' DescSet is forced to True whatever the getter reports, in line with the shared
                ' IsSet, which treats ToolNumber as always present.
                DescValue = oStp.oFind.GetToolNumber(Toolid, b1)
                DescSet = True

            Case ToolPropertyType.ToolRefData
                DescValue = oStp.oFind.GetToolReferenceDataName(Toolid, b1)
                DescSet = b1

                ' The name and the STRL text are read with separate calls, and each sets its own
                ' flag.
                STRLValue = oStp.oFind.GetToolReferenceDataSTRL(Toolid, b1)
                STRLSet = b1

        End Select

        ' Whatever a bound getter returned while reporting the bound absent is replaced by 0. As a
        ' result, unset bounds are always 0 after a refresh, including for types that read no
        ' bounds.
        If Not LowerSet Then LowerValue = 0
        If Not UpperSet Then UpperValue = 0
    End Sub

    ''' <summary>
    ''' Looks up the tool's identifier text from the model on every call; it is not cached.
    ''' </summary>
    Public Function ToolIdentifier() As String
        Return oStp.oFind.GetToolIdentifier(Toolid)
    End Function

    Public Function PropertyName() As String
        Return ToolProperty.PropertyName(PropType)
    End Function

    Public Function NominalToString() As String
        If NominalSet Then Return String.Format(numfmt, NominalValue)
        If DescSet Then Return DescValue
        If BoolSet Then Return BoolValue.ToString
        Return String.Empty
    End Function

    ''' <summary>
    ''' CurrentToString and AdvisedToString give G6 text only when their flag is set. Otherwise they
    ''' return an empty string, never a 0.
    ''' </summary>
    Public Function CurrentToString() As String
        If CurrentSet Then Return String.Format(numfmt, CurrentValue)
        Return String.Empty
    End Function

    Public Function AdvisedToString() As String
        If AdvisedSet Then Return String.Format(numfmt, AdvisedValue)
        Return String.Empty
    End Function

    Public Function FormatNominal() As String
        Dim str As String = Me.NominalToString

        If Len(str) = 0 Then Return "<none>"
        If Len(Me.UnitsValue) > 0 Then
            str += " "
            str += Me.UnitsValue
        End If

        Return str
    End Function

    ''' <summary>
    ''' Produces a single line such as Diameter = 10 mm (Cur: 9.98, Lower: 9.9, Upper: 10.1). The
    ''' part in parentheses appears only when at least one of the four extras is set. Bound reasons
    ''' and STRL are left to FormatToolTip.
    ''' </summary>
    Public Function FormatProperty() As String
        Dim sb As New System.Text.StringBuilder

        sb.Append(PropertyName(Me.PropType))
        sb.Append(" = ")
        sb.Append(Me.FormatNominal)

        If (Me.CurrentSet = True) Or (Me.AdvisedSet = True) _
                Or (Me.UpperSet = True) Or (Me.LowerSet = True) Then
            ' Despite its name, blnFirst becomes True once any entry has been written, and it
            ' decides whether the next entry is preceded by a comma.
            Dim blnFirst As Boolean = False

            sb.Append(" (")

            If Me.CurrentSet = True Then
                sb.AppendFormat("Cur: {0:G6}", Me.CurrentValue)
                blnFirst = True
            End If
            If Me.AdvisedSet = True Then
                If blnFirst Then sb.Append(", ")
                sb.AppendFormat("Adv: {0:G6}", Me.AdvisedValue)
                blnFirst = True
            End If
            If Me.LowerSet = True Then
                If blnFirst Then sb.Append(", ")
                sb.AppendFormat("Lower: {0:G6}", Me.LowerValue)
                blnFirst = True
            End If
            If Me.UpperSet = True Then
                If blnFirst Then sb.Append(", ")
                sb.AppendFormat("Upper: {0:G6}", Me.UpperValue)
                blnFirst = True
            End If
            sb.Append(")")
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds multi-line text with one line per set item, each ended by AppendLine. Unlike
    ''' FormatProperty, it includes each bound's reason after the bound value, and the STRL text.
    ''' </summary>
    Public Function FormatToolTip() As String
        Dim sb As New System.Text.StringBuilder

        sb.AppendLine(PropertyName(Me.PropType))
        sb.Append("nominal value = ")
        sb.AppendLine(Me.FormatNominal)

        If Me.CurrentSet Then
            ' The current and advised lines carry no units; only the nominal line gets them,
            ' through FormatNominal.
            sb.AppendLine(String.Format("current value = {0:G6}", Me.CurrentValue))
        End If

        If Me.AdvisedSet Then
            sb.AppendLine(String.Format("advised value = {0:G6}", Me.AdvisedValue))
        End If

        If Me.LowerSet Then
            sb.AppendLine(String.Format("lower = {0:G6} {1}", Me.LowerValue, Me.LowerReason))
        End If

        If Me.UpperSet Then
            sb.AppendLine(String.Format("upper = {0:G6} {1}", Me.UpperValue, Me.UpperReason))
        End If

        If Me.STRLSet Then
            sb.AppendLine(String.Format("STRL = {0}", Me.STRLValue))
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Asks the model directly rather than the cache, and for the given type rather than PropType,
    ''' so it can check another property of the same tool.
    ''' </summary>
    Public Function IsSet(ByVal typ As ToolPropertyType) As Boolean
        Return IsSet(oStp, Me.Toolid, typ)
    End Function

    ''' <summary>
    ''' Delegates to the shared version with this tool and type. The cached fields are not updated,
    ''' so call RefreshValues to see the written value.
    ''' </summary>
    Public Function AssignNominal(ByVal str As String) As Boolean
        Return AssignNominal(oStp, Me.Toolid, Me.PropType, str)
    End Function

    ''' <summary>
    ''' Same delegation as AssignNominal. It writes the measured value, and only for the three types
    ''' that have one.
    ''' </summary>
    Public Function AssignCurrent(ByVal str As String) As Boolean
        Return AssignCurrent(oStp, Me.Toolid, Me.PropType, str)
    End Function

    ''' <summary>
    ''' Reads the status text from oStp.oTol on each call. The result is empty for any type other
    ''' than Diameter, FunctionalLength and CornerRadius.
    ''' </summary>
    Public Function AdviceStatus() As String
        Return AdviceStatus(oStp, Me.Toolid, Me.PropType)
    End Function

    ''' <summary>
    ''' Writes the cached nominal, both bounds and both reasons in one model call, so edit those
    ''' fields first. Whatever NominalValue holds is sent even if NominalSet was False, and after
    ''' RefreshValues an unset bound goes out as 0. For types outside the twelve that
    ''' SupportsUpperLower accepts, it returns False with no write and no Changed call.
    ''' </summary>
    Public Function PutUpperLower() As Boolean
        Select Case Me.PropType
            Case ToolPropertyType.Diameter
                oStp.oProcess.SetToolDiameterLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.FunctionalLength
                oStp.oProcess.SetToolLengthLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.AssemblyLength
                oStp.oProcess.SetToolOverallAssemblyLengthLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.CornerRadius
                oStp.oProcess.SetToolRadiusLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.TaperAngle
                ' TaperAngle is written through the model's cutting edge angle setter, which
                ' matches its PROP-EDGEANGLE tag.
                oStp.oProcess.SetToolCuttingEdgeAngleLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.TipAngle
                oStp.oProcess.SetToolTipAngleLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.FluteLength
                oStp.oProcess.SetToolFluteLengthLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.ExpectedLife
                oStp.oProcess.SetToolExpectedLifeLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.ThreadPitch
                oStp.oProcess.SetToolThreadPitchLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.ThreadSize
                oStp.oProcess.SetToolThreadSizeLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.RecommendedFeed
                oStp.oProcess.SetToolRecommendedFeedLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case ToolPropertyType.RecommendedSpeed
                oStp.oProcess.SetToolRecommendedSpeedLowerUpper( _
                    Me.Toolid, Me.NominalValue, Me.LowerValue, Me.LowerReason, _
                    Me.UpperValue, Me.UpperReason)
            Case Else
                Return False
        End Select

        ' The flags are set to match what was just written, without rereading the model.
        Me.NominalSet = True
        Me.LowerSet = True
        Me.UpperSet = True

        ' The model is notified of the edit only after a write has happened.
        oStp.Changed()

        Return True
    End Function

    ''' <summary>
    ''' Writes only the cached NominalValue, for the same twelve numeric types as PutUpperLower.
    ''' Counts, text, coolant and tool number must go through AssignNominal instead; here they
    ''' return False without touching the model.
    ''' </summary>
    Public Function PutNominal() As Boolean
        Select Case Me.PropType
            Case ToolPropertyType.Diameter
                oStp.oProcess.SetToolDiameter(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.FunctionalLength
                oStp.oProcess.SetToolLength(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.AssemblyLength
                oStp.oProcess.SetToolOverallAssemblyLength(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.CornerRadius
                oStp.oProcess.SetToolCornerRadius(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.TaperAngle
                oStp.oProcess.SetToolCuttingEdgeAngle(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.TipAngle
                oStp.oProcess.SetToolTipAngle(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.FluteLength
                oStp.oProcess.SetToolFluteLength(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.ExpectedLife
                oStp.oProcess.SetToolExpectedLife(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.ThreadPitch
                oStp.oProcess.SetToolThreadPitch(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.ThreadSize
                oStp.oProcess.SetToolThreadSize(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.RecommendedFeed
                oStp.oProcess.SetToolRecommendedFeed(Me.Toolid, Me.NominalValue)
            Case ToolPropertyType.RecommendedSpeed
                oStp.oProcess.SetToolRecommendedSpeed(Me.Toolid, Me.NominalValue)
            Case Else
                Return False
        End Select

        ' Only the nominal flag changes; the bounds and their flags are left as they were.
        Me.NominalSet = True

        oStp.Changed()

        Return True
    End Function

    ''' <summary>
    ''' Each getter is called only for its ByRef flag, and its return value is discarded. ToolNumber
    ''' is always reported as set, while Unknown and any type without a Case keep b at False.
    ''' </summary>
    Public Shared Function IsSet(ByVal oStp As StpData, ByVal nId As Long, ByVal typ As ToolPropertyType) As Boolean
        Dim b As Boolean = False

        Select Case typ
            Case ToolPropertyType.Diameter
                oStp.oFind.GetToolDiameter(nId, b)
            Case ToolPropertyType.FunctionalLength
                oStp.oFind.GetToolLength(nId, b)
            Case ToolPropertyType.AssemblyLength
                oStp.oFind.GetToolOverallAssemblyLength(nId, b)
            Case ToolPropertyType.CornerRadius
                oStp.oFind.GetToolCornerRadius(nId, b)
            Case ToolPropertyType.TaperAngle
                oStp.oFind.GetToolTaperAngle(nId, b)
            Case ToolPropertyType.TipAngle
                oStp.oFind.GetToolTipAngle(nId, b)
            Case ToolPropertyType.FluteCount
                oStp.oFind.GetToolFluteNumber(nId, b)
            Case ToolPropertyType.FluteLength
                oStp.oFind.GetToolFluteLength(nId, b)

            Case ToolPropertyType.HandOfCut
                oStp.oFind.GetToolHandOfCut(nId, b)
            Case ToolPropertyType.Material
                oStp.oFind.GetToolMaterial(nId, b)
            Case ToolPropertyType.MaterialStandard
                oStp.oFind.GetToolMaterialStandard(nId, b)

            Case ToolPropertyType.ThroughCoolant
                oStp.oFind.GetToolCoolantThroughTool(nId, b)

            Case ToolPropertyType.ExpectedLife
                oStp.oFind.GetToolExpectedLife(nId, b)
            Case ToolPropertyType.ThreadPitch
                oStp.oFind.GetToolThreadPitch(nId, b)
            Case ToolPropertyType.ThreadSize
                oStp.oFind.GetToolThreadSize(nId, b)
            Case ToolPropertyType.ThreadTaperCount
                oStp.oFind.GetToolThreadTaperCount(nId, b)
            Case ToolPropertyType.ThreadForm
                oStp.oFind.GetToolThreadFormType(nId, b)

            Case ToolPropertyType.RecommendedFeed
                oStp.oFind.GetToolRecommendedFeed(nId, b)
            Case ToolPropertyType.RecommendedSpeed
                oStp.oFind.GetToolRecommendedSpeed(nId, b)

            Case ToolPropertyType.ToolNumber
                Return True

            Case ToolPropertyType.ToolRefData
                oStp.oFind.GetToolReferenceDataName(nId, b)
        End Select

        Return b
    End Function

    ''' <summary>
    ''' Only the three types with advice in oStp.oTol have a status; every other type gets an empty
    ''' string.
    ''' </summary>
    Public Shared Function AdviceStatus(ByVal oStp As StpData, ByVal nId As Long, ByVal typ As ToolPropertyType) As String
        Select Case typ
            Case ToolPropertyType.Diameter
                Return oStp.oTol.GetToolDiameterAdviceStatus(nId)
            Case ToolPropertyType.FunctionalLength
                Return oStp.oTol.GetToolLengthAdviceStatus(nId)
            Case ToolPropertyType.CornerRadius
                Return oStp.oTol.GetToolRadiusAdviceStatus(nId)
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Checks that text can be stored for the type before any write. Free-text types and Unknown
    ''' accept anything, and ToolNumber needs at least one character. Every type not listed,
    ''' including ThreadTaperCount, must parse as a Double through Utilities.
    ''' </summary>
    Public Shared Function IsValid(ByVal typ As ToolPropertyType, ByVal str As String) As Boolean
        Select Case typ
            ' Only left, neutral or right pass, in any letter case. AssignNominal lowercases the
            ' accepted text before storing it.
            Case ToolPropertyType.HandOfCut
                If str.Equals("left", StringComparison.InvariantCultureIgnoreCase) Then Return True
                If str.Equals("neutral", StringComparison.InvariantCultureIgnoreCase) Then Return True
                If str.Equals("right", StringComparison.InvariantCultureIgnoreCase) Then Return True
                Return False

            Case ToolPropertyType.ThroughCoolant
                Dim b As Boolean = False
                ' The parsed value is discarded here; GetAsBoolean parses the text again when the
                ' value is stored.
                Return Utilities.IsStringToBooleanValid(str, b)

            ' The flute count must parse as an integer, unlike ThreadTaperCount, which falls to
            ' the Double check below.
            Case ToolPropertyType.FluteCount
                Dim n As Integer = 0
                Return Utilities.IsStringToIntegerValid(str, n)

            Case ToolPropertyType.Material, ToolPropertyType.MaterialStandard
                Return True

            Case ToolPropertyType.ThreadForm
                Return True

            Case ToolPropertyType.ToolNumber
                Return (str IsNot Nothing AndAlso str.Length > 0)

            Case ToolPropertyType.ToolRefData
                Return True

            Case ToolPropertyType.Unknown
                Return True

            Case Else
                Dim d As Double = 0
                Return Utilities.IsStringToDoubleValid(str, d)
        End Select
    End Function

    ''' <summary>
    ''' Returns the parsed value, or 0 when parsing fails. AssignNominal validates with the same
    ''' parser first, so it never reaches the 0 fallback.
    ''' </summary>
    Private Shared Function GetAsDouble(ByVal str As String) As Double
        Dim d As Double = 0
        If Utilities.IsStringToDoubleValid(str, d) Then Return d
        Return 0
    End Function

    ''' <summary>
    ''' Same pattern as GetAsDouble, falling back to False.
    ''' </summary>
    Private Shared Function GetAsBoolean(ByVal str As String) As Boolean
        Dim b As Boolean = False
        If Utilities.IsStringToBooleanValid(str, b) Then Return b
        Return False
    End Function

    Private Shared Function GetAsInteger(ByVal str As String) As Integer
        Dim n As Integer = 0
        If Utilities.IsStringToIntegerValid(str, n) Then Return n
        Return 0
    End Function

    ''' <summary>
    ''' VB Select Case does not fall through. The empty Cases for the three listed types just leave
    ''' the Select and reach Return True, while every other type returns False.
    ''' </summary>
    Public Shared Function SupportsCurrent(ByVal typ As ToolPropertyType) As Boolean
        Select Case typ
            Case ToolPropertyType.Diameter
            Case ToolPropertyType.FunctionalLength
            Case ToolPropertyType.CornerRadius
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Same empty-Case pattern: True for the twelve types whose bounds PutUpperLower can write.
    ''' </summary>
    Public Shared Function SupportsUpperLower(ByVal typ As ToolPropertyType) As Boolean
        Select Case typ
            Case ToolPropertyType.Diameter
            Case ToolPropertyType.FunctionalLength
            Case ToolPropertyType.AssemblyLength
            Case ToolPropertyType.CornerRadius
            Case ToolPropertyType.TaperAngle
            Case ToolPropertyType.TipAngle
            Case ToolPropertyType.FluteLength
            Case ToolPropertyType.ExpectedLife
            Case ToolPropertyType.ThreadPitch
            Case ToolPropertyType.ThreadSize
            Case ToolPropertyType.RecommendedFeed
            Case ToolPropertyType.RecommendedSpeed
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' True only for ToolRefData, the one type that carries STRL text.
    ''' </summary>
    Public Shared Function SupportsSTRL(ByVal typ As ToolPropertyType) As Boolean
        Select Case typ
            Case ToolPropertyType.ToolRefData
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Validates the text, converts it to the type's value, writes it to the model for tool nId,
    ''' then calls oStp.Changed. It returns False without writing only when IsValid rejects the
    ''' text. Unknown passes IsValid and matches no Case, so nothing is written, yet Changed still
    ''' runs and True is returned.
    ''' </summary>
    Public Shared Function AssignNominal(ByVal oStp As StpData, ByVal nId As Long, _
        ByVal typ As ToolPropertyType, ByVal str As String) As Boolean

        If IsValid(typ, str) = False Then Return False

        Dim b As Boolean
        Dim oldname As String

        Select Case typ
            ' The tool number is changed through oStp.oApt, which is keyed by the current number.
            ' The old number is therefore read first and passed along with the new one.
            Case ToolPropertyType.ToolNumber
                oldname = oStp.oFind.GetToolNumber(nId, b)
                oStp.oApt.SetToolNumber(oldname, str)

            Case ToolPropertyType.Diameter
                oStp.oProcess.SetToolDiameter(nId, GetAsDouble(str))

            Case ToolPropertyType.FunctionalLength
                oStp.oProcess.SetToolLength(nId, GetAsDouble(str))

            Case ToolPropertyType.CornerRadius
                oStp.oProcess.SetToolCornerRadius(nId, GetAsDouble(str))

            Case ToolPropertyType.AssemblyLength
                oStp.oProcess.SetToolOverallAssemblyLength(nId, GetAsDouble(str))

            Case ToolPropertyType.TaperAngle
                oStp.oProcess.SetToolCuttingEdgeAngle(nId, GetAsDouble(str))

            Case ToolPropertyType.TipAngle
                oStp.oProcess.SetToolTipAngle(nId, GetAsDouble(str))

            Case ToolPropertyType.FluteCount
                oStp.oProcess.SetToolFluteCount(nId, GetAsInteger(str))

            Case ToolPropertyType.FluteLength
                oStp.oProcess.SetToolFluteLength(nId, GetAsDouble(str))

            Case ToolPropertyType.HandOfCut
                oStp.oProcess.SetToolHandOfCut(nId, str.ToLowerInvariant)

            Case ToolPropertyType.Material
                oStp.oProcess.SetToolMaterial(nId, str)

            Case ToolPropertyType.MaterialStandard
                oStp.oProcess.SetToolMaterialStandard(nId, str)

            ' GetAsBoolean's result chooses the stored integer, so any text that Utilities accepts
            ' as true stores -1.
            Case ToolPropertyType.ThroughCoolant
                'false = 0, true = -1
                oStp.oProcess.SetToolCoolantThroughTool(nId, _
                    IIf(ToolProperty.GetAsBoolean(str), -1, 0))

            Case ToolPropertyType.ExpectedLife
                oStp.oProcess.SetToolExpectedLife(nId, GetAsDouble(str))

            Case ToolPropertyType.ThreadPitch
                oStp.oProcess.SetToolThreadPitch(nId, GetAsDouble(str))

            Case ToolPropertyType.ThreadSize
                oStp.oProcess.SetToolThreadSize(nId, GetAsDouble(str))

            Case ToolPropertyType.ThreadTaperCount
                ' The taper count is converted as a Double, matching the Double check that IsValid
                ' applies to it.
                oStp.oProcess.SetToolTaperThreadCount(nId, GetAsDouble(str))

            Case ToolPropertyType.ThreadForm
                oStp.oProcess.SetToolThreadFormType(nId, str)

            Case ToolPropertyType.RecommendedFeed
                oStp.oProcess.SetToolRecommendedFeed(nId, GetAsDouble(str))

            Case ToolPropertyType.RecommendedSpeed
                oStp.oProcess.SetToolRecommendedSpeed(nId, GetAsDouble(str))

            Case ToolPropertyType.ToolRefData
                oStp.oProcess.SetToolReferenceDataName(nId, str)
        End Select

        oStp.Changed()

        Return True
    End Function

    ''' <summary>
    ''' Writes the STRL text without calling IsValid, so any string, empty included, is passed on.
    ''' Types other than ToolRefData return False and do not call Changed.
    ''' </summary>
    Public Shared Function AssignSTRL(ByVal oStp As StpData, ByVal nId As Long, _
        ByVal typ As ToolPropertyType, ByVal str As String) As Boolean

        Select Case typ
            Case ToolPropertyType.ToolRefData
                oStp.oProcess.SetToolReferenceDataSTRL(nId, str)
            Case Else
                Return False
        End Select

        oStp.Changed()

        Return True
    End Function

    ''' <summary>
    ''' Validates with the same IsValid rules, so for these three types the text must parse as a
    ''' Double. Any other type returns False without a write.
    ''' </summary>
    Public Shared Function AssignCurrent(ByVal oStp As StpData, ByVal nId As Long, _
        ByVal typ As ToolPropertyType, ByVal str As String) As Boolean

        If IsValid(typ, str) = False Then Return False

        Select Case typ
            Case ToolPropertyType.Diameter
                oStp.oProcess.SetToolCurrentDiameter(nId, GetAsDouble(str))

            Case ToolPropertyType.FunctionalLength
                oStp.oProcess.SetToolCurrentLength(nId, GetAsDouble(str))

            Case ToolPropertyType.CornerRadius
                oStp.oProcess.SetToolCurrentCornerRadius(nId, GetAsDouble(str))

            Case Else
                Return False
        End Select

        oStp.Changed()

        Return True
    End Function

    ''' <summary>
    ''' Display names used by FormatProperty and FormatToolTip. A type with no Case, such as
    ''' Unknown, shows its enum name.
    ''' </summary>
    Public Shared Function PropertyName(ByVal typ As ToolPropertyType) As String
        Select Case typ
            Case ToolPropertyType.Diameter : Return "Diameter"
            Case ToolPropertyType.FunctionalLength : Return "Functional Length"
            Case ToolPropertyType.AssemblyLength : Return "Overall Assembly Length"
            Case ToolPropertyType.CornerRadius : Return "Corner Radius"
            Case ToolPropertyType.TaperAngle : Return "Taper Angle"
            Case ToolPropertyType.TipAngle : Return "Tip Angle"
            Case ToolPropertyType.FluteCount : Return "Flute Count"
            Case ToolPropertyType.FluteLength : Return "Flute Length"
            Case ToolPropertyType.HandOfCut : Return "Hand of Cut"
            Case ToolPropertyType.Material : Return "Material"
            Case ToolPropertyType.MaterialStandard : Return "Material Standard"
            Case ToolPropertyType.ThroughCoolant : Return "Coolant Through Tool"
            Case ToolPropertyType.ExpectedLife : Return "Expected Life"
            Case ToolPropertyType.ThreadPitch : Return "Thread Pitch"
            Case ToolPropertyType.ThreadSize : Return "Thread Size"
            Case ToolPropertyType.ThreadTaperCount : Return "Thread Taper Count"
            Case ToolPropertyType.ThreadForm : Return "Thread Form"
            Case ToolPropertyType.RecommendedFeed : Return "Recommended Feedrate"
            Case ToolPropertyType.RecommendedSpeed : Return "Recommended Spindle Speed"
            Case ToolPropertyType.ToolNumber : Return "Tool Number"
            Case ToolPropertyType.ToolRefData : Return "Tool Reference Data"
            Case Else : Return typ.ToString()
        End Select
    End Function

    ''' <summary>
    ''' Maps a tag string to its type; any other string, including an empty one, gives Unknown.
    ''' ToTag below is the inverse, so a type round-trips through its tag, and Unknown maps to an
    ''' empty string and back to Unknown.
    ''' </summary>
    Public Shared Function ToPropType(ByVal tag As String) As ToolPropertyType
        Select Case tag
            Case "PROP-DIAMETER" : Return ToolPropertyType.Diameter
            Case "PROP-LENGTH" : Return ToolPropertyType.FunctionalLength
            Case "PROP-RADIUS" : Return ToolPropertyType.CornerRadius
            Case "PROP-ASSYLENGTH" : Return ToolPropertyType.AssemblyLength
            Case "PROP-EDGEANGLE" : Return ToolPropertyType.TaperAngle
            Case "PROP-TIPANGLE" : Return ToolPropertyType.TipAngle
            Case "PROP-FLUTES" : Return ToolPropertyType.FluteCount
            Case "PROP-FLUTELEN" : Return ToolPropertyType.FluteLength
            Case "PROP-HAND" : Return ToolPropertyType.HandOfCut
            Case "PROP-MATERIAL" : Return ToolPropertyType.Material
            Case "PROP-MATERIALSTD" : Return ToolPropertyType.MaterialStandard
            Case "PROP-THROUGHCOOLANT" : Return ToolPropertyType.ThroughCoolant
            Case "PROP-LIFE" : Return ToolPropertyType.ExpectedLife
            Case "PROP-THREADPITCH" : Return ToolPropertyType.ThreadPitch
            Case "PROP-THREADSIZE" : Return ToolPropertyType.ThreadSize
            Case "PROP-THREADTAPERCOUNT" : Return ToolPropertyType.ThreadTaperCount
            Case "PROP-THREADFORM" : Return ToolPropertyType.ThreadForm
            Case "PROP-RECFEED" : Return ToolPropertyType.RecommendedFeed
            Case "PROP-RECSPEED" : Return ToolPropertyType.RecommendedSpeed
            Case "PROP-TOOLNUM" : Return ToolPropertyType.ToolNumber
            Case "PROP-TOOLREFDATA" : Return ToolPropertyType.ToolRefData
            Case Else : Return ToolPropertyType.Unknown
        End Select
    End Function

    ''' <summary>
    ''' Inverse of ToPropType. When adding a type, keep both tables in step, or the type will map to
    ''' a tag that reads back as Unknown.
    ''' </summary>
    Public Shared Function ToTag(ByVal typ As ToolPropertyType) As String
        Select Case typ
            Case ToolPropertyType.Diameter : Return "PROP-DIAMETER"
            Case ToolPropertyType.FunctionalLength : Return "PROP-LENGTH"
            Case ToolPropertyType.CornerRadius : Return "PROP-RADIUS"
            Case ToolPropertyType.AssemblyLength : Return "PROP-ASSYLENGTH"
            Case ToolPropertyType.TaperAngle : Return "PROP-EDGEANGLE"
            Case ToolPropertyType.TipAngle : Return "PROP-TIPANGLE"
            Case ToolPropertyType.FluteCount : Return "PROP-FLUTES"
            Case ToolPropertyType.FluteLength : Return "PROP-FLUTELEN"
            Case ToolPropertyType.HandOfCut : Return "PROP-HAND"
            Case ToolPropertyType.Material : Return "PROP-MATERIAL"
            Case ToolPropertyType.MaterialStandard : Return "PROP-MATERIALSTD"
            Case ToolPropertyType.ThroughCoolant : Return "PROP-THROUGHCOOLANT"
            Case ToolPropertyType.ExpectedLife : Return "PROP-LIFE"
            Case ToolPropertyType.ThreadPitch : Return "PROP-THREADPITCH"
            Case ToolPropertyType.ThreadSize : Return "PROP-THREADSIZE"
            Case ToolPropertyType.ThreadTaperCount : Return "PROP-THREADTAPERCOUNT"
            Case ToolPropertyType.ThreadForm : Return "PROP-THREADFORM"
            Case ToolPropertyType.RecommendedFeed : Return "PROP-RECFEED"
            Case ToolPropertyType.RecommendedSpeed : Return "PROP-RECSPEED"
            Case ToolPropertyType.ToolNumber : Return "PROP-TOOLNUM"
            Case ToolPropertyType.ToolRefData : Return "PROP-TOOLREFDATA"
            Case Else : Return String.Empty
        End Select
    End Function

End Class
