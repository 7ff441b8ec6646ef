' Shared helpers for a STEP-NC viewer, grouped in one module. They cover choosing a file format
' from an extension, turning entity references such as "#123" into numbers, lenient text-to-number
' parsing, display strings for spindle, feed, time, tolerances, datums, features, executables and
' tools, saving and restoring window layout, open/save dialogs, tree navigation, owner-drawn tree
' text, and inch/mm unit conversion. The tree lookups return entity numbers through
' EntityStringToNumber, and callers can pass those numbers as nId to the StpData formatters, which
' read through oStp.oTol and oStp.oFind. RestoreFormLayout reads the same "Forms\<name>" settings
' keys that SaveFormLayout writes, so both must be called with the same name.
Imports System.Text
Imports System.Globalization

''' <summary>
''' Unknown is pinned to 0, so a default-initialised value reads as Unknown; the other members count
''' up from 1 in declaration order, so inserting a member renumbers every member after it.
''' </summary>
Public Enum ToolPropertyType
    Unknown = 0
    ToolNumber
    Diameter
    FunctionalLength
    AssemblyLength
    CornerRadius
    FluteCount
    FluteLength
    TaperAngle
    TipAngle
    HandOfCut
    Material
    MaterialStandard
    ExpectedLife
    ThroughCoolant
    ThreadPitch
    ThreadSize
    ThreadTaperCount
    ThreadForm
    RecommendedFeed
    RecommendedSpeed
    ToolRefData
End Enum

Public Module Utilities

    '!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
    '!!!  UPDATE Class Utilities IN Utilities.vb WITH NEW FILEFORMAT  !!!
    '!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!
    Public Enum FileFormat
        ''' <summary>
        ''' P28XML is 0, the default value, and GetFileFormat falls back to it for every extension
        ''' it does not recognise.
        ''' </summary>
        P28XML = 0
        P21TEXT
    End Enum

    ''' <summary>
    ''' The extension is lowercased before matching, so "PART.STEP" gives P21TEXT; a name with no
    ''' extension, or an unlisted one such as ".xml" or ".stpnc", gives P28XML, as does Nothing.
    ''' </summary>
    Public Function GetFileFormat(ByVal filename As String) As FileFormat
        If filename Is Nothing Then
            Return FileFormat.P28XML
        End If

        Dim strExt As String = System.IO.Path.GetExtension(filename).ToLowerInvariant
        Select Case strExt
            Case ".stp", ".step", ".p21", ".203"
                Return FileFormat.P21TEXT
            Case Else
                Return FileFormat.P28XML
        End Select
    End Function

    ''' <summary>
    ''' Expects a reference written as "#" followed by digits, for example "#57" gives 57; Nothing,
    ''' "" or text not starting with "#" gives 0.
    ''' </summary>
    Public Function EntityStringToNumber(ByRef strEID As String) As Long
        If String.IsNullOrEmpty(strEID) Then
            Return 0
        End If

        If strEID.Chars(0) <> "#" Then
            Return 0
        End If
        ' Convert.ToInt64 throws FormatException when the text after "#" is not an integer,
        ' including a lone "#", so callers get an exception rather than 0 in that case.
        Return Convert.ToInt64(strEID.Substring(1))
    End Function

    ''' <summary>
    ''' Returns False instead of throwing for any bad input, including Nothing; retval is left
    ''' unchanged on failure because the assignment never runs.
    ''' </summary>
    Public Function IsStringToDoubleValid(ByVal strval As String, _
                ByRef retval As Double) As Boolean
        'trying to convert a string to a double
        Try
            ' Text containing a comma is parsed with the current culture, so "1,5" is 1.5 where
            ' the comma is the decimal separator. Other text uses the invariant culture
            ' (CultureInfo("")), so "1.5" is 1.5 whatever the user's locale.
            If strval.IndexOf(",") <> -1 Then
                retval = Double.Parse(strval)
            Else
                Dim cu As New CultureInfo("")
                retval = Double.Parse(strval, cu.NumberFormat)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function IsStringToIntegerValid(ByVal strval As String, _
                ByRef retval As Integer) As Boolean
        'trying to convert a string to an integer
        Try
            ' Int32.Parse follows the current culture; non-numeric text or a value beyond Integer
            ' range, such as "3000000000", lands in the Catch and returns False.
            retval = Int32.Parse(strval)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function IsStringToBooleanValid(ByVal strval As String, _
                ByRef retval As Boolean) As Boolean
        'trying to convert a string to a boolean
        Try
            ' Boolean.Parse accepts only "True" or "False" in any case, with surrounding white
            ' space; "1" or "yes" returns False.
            retval = Boolean.Parse(strval)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function IsNullDouble(ByVal d As Double) As Boolean
        ' Double.MinValue serves as the "no value" marker, and the exact comparison matches only
        ' that value.
        Return (d = Double.MinValue)
    End Function

    Public Function SpindleAsString(ByRef dRevs As Double, _
                        Optional ByVal sUnit As String = "") As String
        ' The three sections format positive, negative and zero values: numbers are rounded to
        ' whole units and negatives lose their sign, while zero becomes "Off". The second format
        ' gives "CCW" for positive, "CW" for negative and nothing for zero.
        Dim t As String = dRevs.ToString("0.;0.;Off"), r As String
        r = dRevs.ToString("CCW;CW;")
        ' A stopped spindle returns just "Off", without unit or direction.
        If dRevs = 0 Then
            Return t
        End If
        If Not String.IsNullOrEmpty(sUnit) Then
            t &= " " & sUnit
        End If
        ' For -800 with unit "rpm", the result is the magnitude 800, then "rpm", then "CW".
        Return t & " " & r
    End Function

    Public Function FeedAsString(ByRef dFeed As Double, _
                    Optional ByVal sUnit As String = "") As String
        ' Zero or negative feed means a rapid move. Otherwise at most two decimals are kept and
        ' trailing zeros dropped, so 12.5 gives "12.5", 100 gives "100" and 3.14159 gives "3.14".
        If dFeed <= 0 Then Return "Rapid"
        Dim t As String = String.Format("{0:0.##}", dFeed)
        If Not String.IsNullOrEmpty(sUnit) Then
            t &= " " & sUnit
        End If
        Return t
    End Function

    Public Function FeedPerToothAsString(ByRef dFeed As Double, _
                    Optional ByVal sUnit As String = "") As String
        If dFeed <= 0 Then Return "Rapid"
        ' Per-tooth feeds are small, so up to six decimals are kept: 0.0012345678 gives
        ' "0.001235".
        Dim t As String = String.Format("{0:0.######}", dFeed)
        Return t
    End Function

    ''' <summary>
    ''' Builds a one-line description of tolerance nId: the limit value and unit, then an optional
    ''' "+high low" pair, then datum labels with material modifiers, then the nominal value in
    ''' parentheses. A Nothing oStp or an nId of 0 gives "".
    ''' </summary>
    Public Function ToleranceAsString(ByRef oStp As StpData, _
            ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        Dim nHasLowerLimit As Boolean, nHasUpperLimit As Boolean
        Dim dNomValue As Double, dTolValue As Double
        Dim dLowValue As Double, dHighValue As Double
        Dim strTol As New StringBuilder
        Dim nDatumCount As Long
        Dim i As Integer
        ' The two flags read after this call decide whether dTolValue and the returned dNomValue
        ' appear in the text.
        dNomValue = oStp.oTol.GetToleranceMeasuredValue(nId, _
                    nHasLowerLimit, nHasUpperLimit, dTolValue)

        ' Surface texture parameters use their own layout, "name=value (nominal) unit, method",
        ' and return early without a plus/minus pair or datums.
        If oStp.oTol.GetToleranceType(nId) = "SURFACE_TEXTURE_PARAMETER" Then
            strTol.AppendFormat("{0}=", _
                oStp.oTol.GetSurfaceTextureParameterName(nId))
            If nHasLowerLimit Then
                ' G6 keeps at most six significant digits, so 1.23456789 prints as 1.23457.
                strTol.AppendFormat("{0:G6}", dTolValue)
            Else
                strTol.Append("<none>")
            End If
            If nHasUpperLimit Then
                strTol.AppendFormat(" ({0:G6})", dNomValue)
            End If
            strTol.AppendFormat(" {0}", _
                oStp.oTol.GetSurfaceTextureParameterValueUnit(nId))
            strTol.AppendFormat(", {0}", _
                oStp.oTol.GetSurfaceTextureParameterMeasuringMethod(nId))
            Return strTol.ToString
        End If

        If nHasLowerLimit Then '--- non-zero lower limit
            strTol.AppendFormat("{0:G6} {1}", dTolValue, _
                        oStp.oTol.GetToleranceUnit(nId))
        Else
            strTol.Append("<none>")
        End If

        ' High is printed before low with a literal "+" ahead of it only; for high 0.05 and low
        ' -0.02 the text is " +0.05 -0.02", the low value's sign coming from the number itself.
        If oStp.oTol.GetTolerancePlusMinus(nId, dLowValue, dHighValue) Then
            strTol.AppendFormat(" +{0:G6} {1:G6}", dHighValue, dLowValue)
        End If

        nDatumCount = oStp.oTol.GetToleranceDatumCount(nId)
        If nDatumCount > 0 Then '--- non-zero datums
            ' Datums are fetched by index 0 to count-1, and each label is preceded by a space.
            For i = 0 To nDatumCount - 1
                strTol.AppendFormat(" {0}", _
                    oStp.oTol.GetToleranceDatumNextLabel(nId, i))
                ' Modifier names are matched exactly; only the two material conditions add a
                ' suffix, and any other string adds nothing.
                Select Case oStp.oTol.GetToleranceDatumNextModifier(nId, i)
                    Case "Maximum material condition"
                        strTol.Append("(M)")
                    Case "Least material condition"
                        strTol.Append("(L)")
                    Case "Regardless of feature size"
                        'do nothing
                    Case "none"
                        'do nothing
                End Select
            Next i
        End If

        ' The nominal value comes last, after the datums, so it stays at the end of the line as in
        ' the surface texture layout.
        If nHasUpperLimit Then
            strTol.AppendFormat(" ({0:G6})", dNomValue)
        End If

        Return strTol.ToString
    End Function

    ''' <summary>
    ''' Gives the same text as ToleranceAsString but leaves out the datum list, for places where
    ''' only the value is wanted.
    ''' </summary>
    Public Function ToleranceValueOnlyAsString(ByRef oStp As StpData, _
                ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        If oStp.oTol.GetToleranceType(nId) = "SURFACE_TEXTURE_PARAMETER" Then
            ' Surface texture output never includes datums, so the full formatter already gives
            ' the value-only form.
            Return ToleranceAsString(oStp, nId)
        End If

        Dim nHasLowerLimit As Boolean, nHasUpperLimit As Boolean
        Dim dNomValue As Double, dTolValue As Double
        Dim dLowValue As Double, dHighValue As Double
        Dim strTol As New StringBuilder

        dNomValue = oStp.oTol.GetToleranceMeasuredValue(nId, _
                nHasLowerLimit, nHasUpperLimit, dTolValue)

        If nHasLowerLimit Then
            strTol.AppendFormat("{0:G6} {1}", dTolValue, _
                        oStp.oTol.GetToleranceUnit(nId))
        Else
            strTol.Append("<none>")
        End If

        If oStp.oTol.GetTolerancePlusMinus(nId, dLowValue, dHighValue) Then
            strTol.AppendFormat(" +{0:G6} {1:G6}", dHighValue, dLowValue)
        End If

        If nHasUpperLimit Then
            strTol.AppendFormat(" ({0:G6})", dNomValue)
        End If

        Return strTol.ToString
    End Function

    ''' <summary>
    ''' Gives the datum label with "(M)" or "(L)" added for maximum or least material condition, for
    ''' example "A(M)"; every other modifier leaves the label bare.
    ''' </summary>
    Public Function DatumAsString(ByRef oStp As StpData, _
                    ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        Dim strLabel As String = oStp.oTol.GetDatumLabel(nId)
        Select Case oStp.oTol.GetDatumModifier(nId)
            Case "Maximum material condition"
                strLabel &= "(M)"
            Case "Least material condition"
                strLabel &= "(L)"
            Case "Regardless of feature size"
                'do nothing
            Case "none"
                'do nothing
        End Select
        Return strLabel
    End Function

    ''' <summary>
    ''' Gives "name (type)", putting "&lt;no-name&gt;" in place of a missing or empty feature name.
    ''' </summary>
    Public Function FeatureAsString(ByRef oStp As StpData, _
            ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        Dim strName As String = oStp.oFind.GetFeatureName(nId)
        If String.IsNullOrEmpty(strName) Then strName = "<no-name>"
        Return String.Format("{0} ({1})", _
                strName, oStp.oFind.GetFeatureType(nId))
    End Function

    ''' <summary>
    ''' A missing name is replaced by a marker carrying the object number, for example "&lt;no-name,
    ''' obj #42&gt;", so unnamed executables can still be told apart.
    ''' </summary>
    Public Function ExecAsString(ByRef oStp As StpData, _
            ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        Dim strName As String = oStp.oFind.GetExecutableName(nId)
        If String.IsNullOrEmpty(strName) Then
            strName = String.Format("<no-name, obj #{0}>", nId)
        End If
        Return strName
    End Function

    ''' <summary>
    ''' Names the tool by identifier, falling back to tool number and then "&lt;no-name&gt;". It
    ''' prefixes "Tool - " and adds diameter, length and corner radius only when each one is
    ''' reported as present, for example "Tool - T5, D=10, L=75".
    ''' </summary>
    Public Function ToolAsString(ByRef oStp As StpData, _
            ByVal nId As Long) As String
        If oStp Is Nothing Or nId = 0 Then
            Return ""
        End If

        Dim nHasValue As Boolean, dLength As Double
        Dim strName As New StringBuilder(oStp.oFind.GetToolIdentifier(nId))

        ' StringBuilder treats a Nothing initial string as empty, so a missing identifier also
        ' reaches this fallback.
        If strName.Length = 0 Then
            strName.Append(oStp.oFind.GetToolNumber(nId, nHasValue))
        End If
        If strName.Length = 0 Then
            strName.Append("<no-name>")
        End If

        ' The count argument 1 inserts a single copy of the prefix at position 0.
        strName.Insert(0, "Tool - ", 1)

        ' dLength is reused for the three measurements; nHasValue is refreshed by each call before
        ' it is tested.
        dLength = oStp.oFind.GetToolDiameter(nId, nHasValue)
        If nHasValue Then strName.AppendFormat(", D={0}", dLength)

        dLength = oStp.oFind.GetToolLength(nId, nHasValue)
        If nHasValue Then strName.AppendFormat(", L={0}", dLength)

        dLength = oStp.oFind.GetToolCornerRadius(nId, nHasValue)
        If nHasValue Then strName.AppendFormat(", R={0}", dLength)

        Return strName.ToString
    End Function

    ''' <summary>
    ''' Splits seconds into days, hours, minutes and seconds using Int (floor) and Mod. The largest
    ''' non-zero unit picks the layout, and lower units are padded to two digits.
    ''' </summary>
    Public Function TimeAsString(ByVal timeinsecs As Double) As String
        Dim result As String, strsecs As String
        Dim xdd, xhh, xmm, xss As Integer
        Try
            ' For 93784 seconds: 1 day, 7384 left gives 2 hours, 93784 Mod 3600 = 184 gives 3
            ' minutes, 4 seconds, so the text is "1 days 02:03:04 hrs".
            xdd = Int(timeinsecs / 86400)
            xhh = Int((timeinsecs Mod 86400) / 3600)
            xmm = Int((timeinsecs Mod 3600) / 60)
            xss = Int(timeinsecs Mod 60)

            strsecs = timeinsecs.ToString & "// "
            ' 125 seconds has no days or hours, so it falls through to minutes and gives "2:05
            ' min"; 45.7 gives "45 sec".
            If xdd <> 0 Then
                result = String.Format("{0} days {1:00}:{2:00}:{3:00} hrs", xdd, xhh, xmm, xss)

            ElseIf xhh <> 0 Then

                result = String.Format("{0}:{1:00}:{2:00} hrs", xhh, xmm, xss)

            ElseIf xmm <> 0 Then

                result = String.Format("{0}:{1:00} min", xmm, xss)
            Else

                result = String.Format("{0} sec", xss)

            End If
        Catch ex As Exception
            ' A NaN, or a value too large for Integer, throws OverflowException on assignment, and
            ' the text falls back to this.
            result = "time unknown"
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Pairs a display name with a value of any type. ToString returns the name, so list controls
    ''' show it, and CompareTo sorts by name.
    ''' </summary>
    Public Class NameValuePair(Of TValue)
        Implements IComparable

        ''' <summary>
        ''' The parameterless form starts with an empty name and the type's default value.
        ''' </summary>
        Public Sub New()
            _name = String.Empty
            _value = CType(Nothing, TValue)
        End Sub

        Public Sub New(ByVal name As String, ByVal value As TValue)
            ' Unlike the property setters, this constructor refuses an empty or Nothing name and a
            ' Nothing value; for value types the Nothing check never fires.
            If name Is Nothing OrElse name.Length <= 0 Then _
                    Throw New _
                    ArgumentNullException("name")

            If value Is Nothing Then _
                    Throw New _
                    ArgumentNullException("value")

            _name = name
            _value = value
        End Sub

        Public Overrides Function ToString() As String
            Return _name
        End Function

        Public Function CompareTo(ByVal obj As Object) As Integer _
                    Implements System.IComparable.CompareTo
            ' Comparing with Nothing or any other type returns 0, that is, "equal", rather than
            ' throwing.
            If Not obj Is Nothing AndAlso _
                    TypeOf obj Is NameValuePair(Of TValue) Then
                Dim other As NameValuePair(Of TValue) = _
                        TryCast(obj, NameValuePair(Of TValue))

                ' String.CompareTo is culture-sensitive, so the order follows the current
                ' culture's rules rather than raw character codes.
                Return Me.Name.CompareTo(other.Name)
            End If
            Return 0
        End Function

        Public Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
            End Set
        End Property
        Private _name As String

        Public Property Value() As TValue
            Get
                Return Me._value
            End Get
            Set(ByVal value As TValue)
                Me._value = value
            End Set
        End Property
        Private _value As TValue
    End Class

    ''' <summary>
    ''' Unknown is 0. Length units (mm, inch) and feed-rate units (per minute) only convert within
    ''' their own kind.
    ''' </summary>
    Public Enum UnitType
        UnitUnknown = 0
        UnitMM
        UnitMMPerMin
        UnitInch
        UnitInchPerMin
    End Enum

    ''' <summary>
    ''' The settings key defaults to the form's caption, so it must match the name SaveFormLayout
    ''' used. Missing values come back as -99, which lies outside every working area, so a form
    ''' never saved opens centred on its parent.
    ''' </summary>
    Public Sub RestoreFormLayout(ByRef frm As Form, _
                    Optional ByVal frm_name As String = "")
        If frm_name = "" Then frm_name = frm.Text

        Dim xpos, ypos, width, height As Integer
        xpos = UserSettings.QueryDword("Forms\" & frm_name, "X", -99)
        ypos = UserSettings.QueryDword("Forms\" & frm_name, "Y", -99)
        width = UserSettings.QueryDword("Forms\" & frm_name, "Width", -99)
        height = UserSettings.QueryDword("Forms\" & frm_name, "Height", -99)

        Dim show_at_center As Boolean = True
        Dim scr As Screen
        ' The saved position counts only when its top-left corner lies strictly inside some
        ' screen's working area and at least 10 pixels from its right and bottom edges; this keeps
        ' a form from reopening on a detached monitor.
        For Each scr In Screen.AllScreens
            If xpos > scr.WorkingArea.X And _
                    xpos < scr.WorkingArea.Right - 10 And _
                    ypos > scr.WorkingArea.Y And _
                    ypos < scr.WorkingArea.Bottom - 10 Then
                show_at_center = False
            End If
        Next

        ' Stored sizes below a quarter of the form's current size are replaced by that size; for
        ' an 800-pixel-wide form, a stored width of 150 is under 200 and becomes 800.
        If width < frm.Width * 0.25 Then width = frm.Width
        If height < frm.Height * 0.25 Then height = frm.Height

        ' When centring, the stored size is not applied either; SetDesktopBounds only takes effect
        ' together with Manual start position.
        If show_at_center Then
            frm.StartPosition = FormStartPosition.CenterParent
        Else
            frm.StartPosition = FormStartPosition.Manual
            frm.SetDesktopBounds(xpos, ypos, width, height)
        End If
    End Sub

    Public Sub SaveFormLayout(ByRef frm As Form, _
                    Optional ByVal frm_name As String = "")
        If frm_name = "" Then frm_name = frm.Text

        ' Writes the four values read back by RestoreFormLayout under the same "Forms\<name>" key.
        UserSettings.SaveDword("Forms\" & frm_name, "X", frm.Location.X)
        UserSettings.SaveDword("Forms\" & frm_name, "Y", frm.Location.Y)
        UserSettings.SaveDword("Forms\" & frm_name, "Width", frm.Width)
        UserSettings.SaveDword("Forms\" & frm_name, "Height", frm.Height)
    End Sub

    ''' <summary>
    ''' Sets the checked state on a ToolStripButton or ToolStripMenuItem, the two kinds that carry
    ''' one; any other object is ignored.
    ''' </summary>
    Public Sub CheckToolStripObject(ByVal obj As Object, ByVal val As Boolean)
        If TypeOf obj Is ToolStripButton Then
            Dim btn As ToolStripButton = CType(obj, ToolStripButton)
            If btn.Checked = val Then Exit Sub
            btn.Checked = val
        ElseIf TypeOf obj Is ToolStripMenuItem Then
            Dim btn As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
            btn.Checked = val
        End If
    End Sub

    ''' <summary>
    ''' On OK, filename receives the chosen path and True is returned; on cancel it is set to "" and
    ''' False is returned.
    ''' </summary>
    Public Function GetOpenFile(ByRef filename As String, _
            ByVal filetype As String, Optional ByVal title As String = "") As Boolean
        Dim dlg As New OpenFileDialog
        ConfigOpen(dlg, filetype, title)
        If dlg.ShowDialog() = DialogResult.OK Then
            filename = dlg.FileName
            Return True
        End If
        filename = ""
        Return False
    End Function

    ''' <summary>
    ''' filetype is matched without regard to case against "ctf", "step" and "stepnc", which get
    ''' fixed filters. Any other value builds a filter from itself, so "csv" gives "CSV
    ''' Files|*.csv|All Files (*.*)|*.*".
    ''' </summary>
    Public Sub ConfigOpen(ByRef dlg As OpenFileDialog, _
                ByVal filetype As String, _
                Optional ByVal title As String = "")
        Dim dlgTitle As String = "Open File"
        dlg.CheckFileExists = True
        dlg.CheckPathExists = True
        dlg.AddExtension = True
        dlg.Multiselect = False
        dlg.ValidateNames = True
        Select Case filetype.ToLowerInvariant
            Case "ctf"
                ' Each filter entry is a "description|patterns" pair, the pairs are joined by "|",
                ' and several patterns are separated by ";".
                dlg.Filter = "Tool Param Files (*.ctf;*.p21)|*.ctf;*.p21|" & _
                             "All Files (*.*)|*.*"
            Case "step"
                dlgTitle = "Open STEP File"
                dlg.Filter = "STEP Files (*.stp;*.step;*.p21)|*.stp;*.step;*.p21|" & _
                             "STEP AP-203 Files (*.203)|*.203|" & _
                             "All Files (*.*)|*.*"
            Case "stepnc"
                dlgTitle = "Open STEP-NC or STEP File"
                dlg.Filter = "STEP-NC and STEP Files (*.stpnc;*.stp;*.step;*.p21)|*.stpnc;*.stp;*.step;*.p21|" & _
                             "All Files (*.*)|*.*"
            Case Else
                dlg.Filter = String.Format("{0} Files|*.{1}|" & _
                             "All Files (*.*)|*.*", _
                             filetype.ToUpperInvariant, filetype)
        End Select
        ' An empty title means the default chosen in the Select above is kept.
        dlg.Title = CType( _
                IIf(title = "", dlgTitle, title), String)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as GetOpenFile: filename is the chosen path on OK and "" on cancel.
    ''' </summary>
    Public Function GetSaveFile(ByRef filename As String, _
    ByVal filetype As String, Optional ByVal title As String = "") As Boolean
        Dim dlg As New SaveFileDialog
        ConfigSave(dlg, filetype, title)
        If dlg.ShowDialog() = DialogResult.OK Then
            filename = dlg.FileName
            Return True
        End If
        filename = ""
        Return False
    End Function

    ''' <summary>
    ''' Known keys are "step", "stepnc", "txt" and "avi"; any other value builds a filter from
    ''' itself, as in ConfigOpen.
    ''' </summary>
    Public Sub ConfigSave(ByRef dlg As SaveFileDialog, ByVal filetype As String, _
                Optional ByVal title As String = "")
        Dim dlgTitle As String = "Save File"
        Select Case filetype.ToLowerInvariant
            Case "step"
                dlgTitle = "Save as STEP File"
                dlg.Filter = "STEP Files (*.stp;*.step;*.p21)|*.stp;*.step;*.p21|" & _
                             "STEP AP-203 Files (*.203)|*.203|" & _
                             "All Files (*.*)|*.*"
            Case "stepnc"
                dlgTitle = "Save as STEP-NC File"
                dlg.Filter = "STEP-NC AP-238 Files (*.stpnc;*.238)|*.stpnc;*.238|" & _
                             "STEP Files (*.stp;*.step;*.p21)|*.stp;*.step;*.p21|" & _
                             "All Files (*.*)|*.*"
            Case "txt"
                dlgTitle = "Save as Text File"
                dlg.Filter = "Text Files (*.txt)|*.txt|" & _
                             "All Files (*.*)|*.*"
            Case "avi"
                dlgTitle = "Save as Movie File"
                dlg.Filter = "Movie Files (*.avi)|*.avi|" & _
                             "All Files (*.*)|*.*"
            Case Else
                dlg.Filter = String.Format("{0} Files|*.{1}|" & _
                             "All Files (*.*)|*.*", _
                             filetype.ToUpperInvariant, filetype)
        End Select
        dlg.Title = CType( _
                IIf(title = "", dlgTitle, title), String)
    End Sub

    ''' <summary>
    ''' Walks from the node up through its parents and stops at the nearest one, the node itself
    ''' included, whose Tag is the string "FEATURE". It returns the number from that node's Name, so
    ''' "#57" gives 57, or 0 when no such node is found.
    ''' </summary>
    Public Function GetTreeNodeFeature(ByVal node As TreeNode) As Long
        While Not node Is Nothing
            If CType(node.Tag, String) = "FEATURE" Then
                Return EntityStringToNumber(node.Name)
            End If
            node = node.Parent
        End While
        Return 0
    End Function

    ''' <summary>
    ''' Works like GetTreeNodeFeature but matches Tag "TOOL", so any node under a tool resolves to
    ''' that tool's entity number.
    ''' </summary>
    Public Function GetTreeNodeTool(ByVal node As TreeNode) As Long
        While Not node Is Nothing
            If CType(node.Tag, String) = "TOOL" Then
                Return EntityStringToNumber(node.Name)
            End If
            node = node.Parent
        End While
        Return 0
    End Function

    ''' <summary>
    ''' Works like GetTreeNodeFeature but matches Tag "TOLERANCE"; the result can be passed as nId
    ''' to ToleranceAsString.
    ''' </summary>
    Public Function GetTreeNodeTolerance(ByVal node As TreeNode) As Long
        While Not node Is Nothing
            If CType(node.Tag, String) = "TOLERANCE" Then
                Return EntityStringToNumber(node.Name)
            End If
            node = node.Parent
        End While
        Return 0
    End Function

    Public Function GetInactiveTextColor(ByVal forecolor As Color, ByVal backcolor As Color) As Color
        ' Copying through ToArgb turns a named or system colour into a plain ARGB value before it
        ' is adjusted.
        Dim c As Color = Color.FromArgb(forecolor.ToArgb)

        ' Light text on a dark background is darkened and dark text on a light background is
        ' lightened, so in both cases it moves toward the background and looks dimmed.
        If forecolor.GetBrightness > backcolor.GetBrightness Then
            Return ControlPaint.Dark(c, 1.4)
        End If
        Return ControlPaint.Light(c, 1.4)
    End Function

    ''' <summary>
    ''' Meant as a DrawNode handler for an owner-drawn TreeView, so sender must be a TreeView. A
    ''' node's unset font or colour falls back to the tree's own.
    ''' </summary>
    Public Sub DrawTreeNodeTextWithProperHighlight(ByVal sender As Object, _
                    ByVal e As DrawTreeNodeEventArgs)
        Dim nodefont As Font = e.Node.NodeFont
        If nodefont Is Nothing Then nodefont = CType(sender, TreeView).Font
        Dim forecolor As Color = e.Node.ForeColor
        If forecolor = Color.Empty Then forecolor = CType(sender, TreeView).ForeColor
        Dim sz As SizeF = e.Graphics.MeasureString(e.Node.Text, nodefont)

        ' A selected node gets a DodgerBlue fill over its bounds with white text, whether or not
        ' the tree has focus.
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            e.Graphics.FillRectangle(Brushes.DodgerBlue, e.Node.Bounds)
            forecolor = Color.White
        End If

        Using textBrush As New SolidBrush(forecolor)
            ' The text is centred vertically: with bounds 20 high and text 14 high it is drawn 3
            ' pixels below the top.
            e.Graphics.DrawString(e.Node.Text, nodefont, _
                textBrush, _
                e.Bounds.Left, CInt(e.Bounds.Top + ( _
                e.Bounds.Height - sz.Height) / 2))
        End Using
    End Sub

    ''' <summary>
    ''' Inch to mm, and inch/min to mm/min, give 25.4; the reverse pairs give 1/25.4. Every other
    ''' pair, including same unit, Unknown, or length against feed, gives 1, so values pass through
    ''' unchanged.
    ''' </summary>
    Public Function ConvertUnitFactor(ByVal asunit As UnitType, _
                ByVal tobe_unit As UnitType) As Double
        Select Case asunit
            Case UnitType.UnitInch
                If tobe_unit = UnitType.UnitMM Then
                    Return 25.4
                End If
            Case UnitType.UnitInchPerMin
                If tobe_unit = UnitType.UnitMMPerMin Then
                    Return 25.4
                End If
            Case UnitType.UnitMM
                If tobe_unit = UnitType.UnitInch Then
                    Return 1 / 25.4
                End If
            Case UnitType.UnitMMPerMin
                If tobe_unit = UnitType.UnitInchPerMin Then
                    Return 1 / 25.4
                End If
        End Select
        Return 1
    End Function

    Public Function ConvertUnit(ByVal asunit As UnitType, _
                ByVal value As Double, ByVal tobe_unit As UnitType) As Double
        Dim ret As Double = ConvertUnitFactor(asunit, tobe_unit)
        ' For example, 2 inches to mm gives 2 × 25.4 = 50.8.
        Return value * ret
    End Function

    ''' <summary>
    ''' Maps a unit to its counterpart in the target system, keeping its kind: MMPerMin with target
    ''' UnitInch gives UnitInchPerMin. Only UnitInch and UnitMM act as targets that change anything;
    ''' every other target returns the input unit.
    ''' </summary>
    Public Function ConvertUnitSystem(ByVal asis As UnitType, ByVal tobe As UnitType) As UnitType
        If asis = tobe Or tobe = UnitType.UnitUnknown Then Return asis

        Select Case tobe
            Case UnitType.UnitInch
                Select Case asis
                    Case UnitType.UnitMM : Return tobe
                    Case UnitType.UnitMMPerMin : Return UnitType.UnitInchPerMin
                End Select
            Case UnitType.UnitMM
                Select Case asis
                    Case UnitType.UnitInch : Return tobe
                    Case UnitType.UnitInchPerMin : Return UnitType.UnitMMPerMin
                End Select
        End Select
        Return asis
    End Function

    ''' <summary>
    ''' Inverse of UnitForName for the four known units; Unknown gives an empty string.
    ''' </summary>
    Public Function UnitName(ByVal asunit As UnitType) As String
        Select Case asunit
            Case UnitType.UnitInch : Return "in"
            Case UnitType.UnitInchPerMin : Return "in/min"
            Case UnitType.UnitMM : Return "mm"
            Case UnitType.UnitMMPerMin : Return "mm/min"
        End Select
        Return String.Empty
    End Function

    Public Function UnitForName(ByVal name As String) As UnitType
        ' Matching ignores case, so "MM" gives UnitMM; unrecognised text gives UnitUnknown.
        Select Case name.ToLowerInvariant
            Case "in" : Return UnitType.UnitInch
            Case "in/min" : Return UnitType.UnitInchPerMin
            Case "mm" : Return UnitType.UnitMM
            Case "mm/min" : Return UnitType.UnitMMPerMin
        End Select
        Return UnitType.UnitUnknown
    End Function

End Module
