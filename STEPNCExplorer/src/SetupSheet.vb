' Writes a plain-text setup sheet for the process held by a STEPNCLib Finder. The sheet has a
' header naming the main to-be workpiece, then the stock and its material, then the main
' workplan's tool list, and last the tree of operations. WriteSetup stores the finder in the
' module-level oFind, which every private writer reads, so those writers only work after
' WriteSetup has set it. WriteSetup opens the output file, passes its VB file number to each
' section writer in a fixed order, and closes the file at the end. WriteWorkplan prints operations
' by recursing into nested workplans and handing workingsteps to WriteWorkingstep, building
' numbered prefixes as it goes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module SetupSheet

    ''' <summary>
    ''' Shared by all the section writers; it is set on every WriteSetup call and still points at
    ''' the last finder afterwards.
    ''' </summary>
    Dim oFind As STEPNCLib.Finder

    'help the client write a text file describing a setup sheet for the
    'given manufacturing process
    Public Function WriteSetup(ByRef find As STEPNCLib.Finder, ByVal FileName As String) As Boolean
        oFind = find

        'open the file
        Dim iFilNum As Integer = FreeFile()
        ' OpenMode.Output creates the file or truncates an existing one; if any later call throws,
        ' FileClose below is skipped and the function never reaches its True result.
        FileOpen(iFilNum, FileName, OpenMode.Output)

        'write the header
        Dim lMain As Long
        lMain = find.GetWorkpieceToBeOfMain()
        PrintLine(iFilNum, "STEP-NC SETUP SHEET: " & find.GetWorkpieceName(lMain))
        PrintLine(iFilNum, "------------------------------------------------")

        'write the STOCK and FIXTURES
        WriteStock(iFilNum)

        'write the TOOLS
        WriteTools(iFilNum)

        'write the OPERATIONS
        WriteOperations(iFilNum)

        'done
        FileClose(iFilNum)
        WriteSetup = True
    End Function

    'print the STOCK section
    Private Sub WriteStock(ByRef dst As Integer)
        'look at the block, it's attributes and the material defintiion
        Dim lBlock As Long
        ' The as-is workpiece is treated as the stock; 0 means none is defined, and the unit and
        ' material calls below still run with that 0.
        lBlock = oFind.GetWorkpieceAsIsOfMain()

        Dim blkUnit As String
        blkUnit = oFind.GetWorkpieceUnits(lBlock)

        ' These stay at their default 0 unless a shape query fills them, so stock of type NONE
        ' prints all-zero sizes.
        Dim dx, dy, dz As Double
        Dim bx, by, bz As Double

        'determine what type it is
        Dim strType As String
        ' Shape queries are tried in the order block, cylinder, explicit shape; the first nonzero
        ' return wins, and the later queries are not made, so they cannot overwrite the matched
        ' dimensions.
        If (lBlock = 0) Then
            strType = "NONE"
        ElseIf (oFind.GetWorkpieceBlock(lBlock, bx, by, bz, dx, dy, dz) <> 0) Then
            strType = "Block shape"
        ElseIf (oFind.GetWorkpieceCylinder(lBlock, bx, by, bz, dx, dy) <> 0) Then
            strType = "Cylinder shape"
        ElseIf (oFind.GetWorkpieceShape(lBlock, bx, by, bz, dx, dy, dz) <> 0) Then
            strType = "Explicit shape"
        Else
            strType = "NONE"
        End If

        'print out what we know so far
        PrintLine(dst, "STOCK TYPE: " & strType)
        If (strType = "Cylinder shape") Then
            ' The cylinder query fills only dx and dy: dy is printed as the diameter and dx as the
            ' length. The format 0.0##### keeps at least one decimal, so 50 prints 50.0 and
            ' 1.2345678 prints 1.234568.
            PrintLine(dst, String.Format("STOCK SIZE: dia = {0:0.0#####}, len = {1:0.0#####} {2}", dy, dx, blkUnit))
        Else
            PrintLine(dst, String.Format("STOCK SIZE: len = {0:0.0#####}, width = {1:0.0#####}, ht = {2:0.0#####} {3}", dx, dy, dz, blkUnit))
        End If

        PrintLine(dst, "")
        PrintLine(dst, "MATERIAL: " & oFind.GetMaterialName(lBlock))
    End Sub

    'format a property
    Private Function FormatProp(ByVal strName As String, ByVal dNominal As Double, ByVal bNomSet As Boolean) As String
        Dim msg As String
        msg = strName & " = "
        If (bNomSet) Then
            msg = msg & dNominal
        Else
            msg = msg & "<none>"
        End If

        FormatProp = msg
    End Function

    'print out the tool list, using the "shortest path" list of tools
    Private Sub WriteTools(ByRef dst As Integer)
        Dim bNomSet As Boolean
        bNomSet = False

        PrintLine(dst, "")
        PrintLine(dst, "TOOLS")
        PrintLine(dst, "--------------------------------------------------------")

        Dim lMainWorkplan As Long
        Dim lTool As Long
        Dim i As Long

        lMainWorkplan = oFind.GetMainWorkplan()

        ' Tools are read by index from the main workplan's tool list; a count of 0 skips the loop
        ' and leaves only the heading.
        For i = 0 To oFind.GetWorkplanToolCount(lMainWorkplan) - 1
            'get the tool
            lTool = oFind.GetWorkplanToolNext(lMainWorkplan, _
                        i)

            Dim strTool As String
            ' bNomSet is passed to each getter and then straight to FormatProp, so each property
            ' line uses the flag as it stands right after that property's own getter call.
            strTool = oFind.GetToolNumber(lTool, bNomSet)

            Dim strIdent As String
            strIdent = oFind.GetToolIdentifier(lTool)

            'print out the tool properties
            PrintLine(dst, "Tool " & strTool & Chr(9) & strIdent)

            Dim bTmp As Double
            bTmp = oFind.GetToolDiameter(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Diameter", bTmp, bNomSet))

            bTmp = oFind.GetToolLength(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Cutting Length", bTmp, bNomSet))

            bTmp = oFind.GetToolTaperAngle(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Taper Angle", bTmp, bNomSet))

            bTmp = oFind.GetToolTipAngle(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Tip Angle", bTmp, bNomSet))

            bTmp = oFind.GetToolCornerRadius(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Corner radius", bTmp, bNomSet))

            bTmp = oFind.GetToolOverallAssemblyLength(lTool, bNomSet)
            PrintLine(dst, Chr(9) & FormatProp("Overall Assembly Length", bTmp, bNomSet))

            PrintLine(dst, Chr(9) & "Material = " & oFind.GetToolMaterial(lTool, bNomSet))

            PrintLine(dst, "")
        Next
    End Sub

    'print out the operations
    Private Sub WriteOperations(ByRef dst As Integer)
        PrintLine(dst, "")
        PrintLine(dst, "OPERATIONS")
        PrintLine(dst, "--------------------------------------------------------")
        WriteWorkplan(dst, "", oFind.GetMainWorkplan())
    End Sub

    'print out a workplan ( and the nested operations it has )
    Private Sub WriteWorkplan(ByRef dst As Integer, ByRef pfx As String, ByRef nWPid As Long)
        'find out the ID of the executable base, workingstep or workplan
        Dim nExecId As Long
        Dim nExecIdx As Long

        'ignore a requst for a 0-workplan
        If (nWPid = 0) Then
            Exit Sub
        End If

        'make the prefix correct
        Dim newpfx As String
        ' Children are numbered from 1 under the parent's prefix, joined by a dash. The main plan
        ' has an empty prefix, is printed as MAIN, and numbers its children 1, 2 and so on. If
        ' child 2 is a workplan, its children become 2-1, 2-2.
        newpfx = pfx
        If (newpfx <> "") Then
            newpfx = newpfx & "-"
        End If

        'write out the workingstep information
        PrintLine(dst, "WORKPLAN " & IIf(pfx = "", "MAIN", pfx) & " -----------")

        'write it out...
        Dim dBaseTime As Double
        Dim dOptimizedTime As Double
        Dim strTimeUnit As String
        Dim strDistUnit As String

        dBaseTime = oFind.GetExecutableBaseTime(nWPid)
        dOptimizedTime = oFind.GetExecutableOptimizedTime(nWPid)
        strTimeUnit = oFind.GetExecutableTimeUnit(nWPid)
        strDistUnit = oFind.GetExecutableDistanceUnit(nWPid)
        ' A single time is printed only when base and optimized times are exactly equal; 0.##
        ' rounds to two decimals and drops trailing zeros, so 12.345 prints 12.35 and 3 prints 3.
        If (dBaseTime = dOptimizedTime) Then
            PrintLine(dst, Chr(9) & _
                        String.Format("Total Workplan Time: {0:0.##} {1}", _
                            dBaseTime, strTimeUnit))
        Else
            PrintLine(dst, Chr(9) & String.Format("Total Workplan Time: {0:0.##} (base), {1:0.##} (optimized) {2}", _
                dBaseTime, dOptimizedTime, strTimeUnit))
        End If
        PrintLine(dst, Chr(9) & String.Format("Total Workplan Distance: {0:0.##} {1}", _
                        oFind.GetExecutableDistance(nWPid), strDistUnit))

        PrintLine(dst, "")

        'write out each child
        Dim nTmp As Long
        For nExecIdx = 0 To oFind.GetNestedExecutableCount(nWPid) - 1
            nExecId = oFind.GetNestedExecutableNext(nWPid, nExecIdx)

            nTmp = nExecIdx + 1

            Dim newpfx2 As String
            newpfx2 = newpfx & nTmp

            ' Workplans recurse and workingsteps get full detail; any other executable type prints
            ' only its prefix and type name, and a blank line follows every child.
            If (oFind.IsWorkplan(nExecId)) Then
                WriteWorkplan(dst, newpfx2, nExecId)
            ElseIf (oFind.IsWorkingstep(nExecId)) Then
                WriteWorkingstep(dst, newpfx2, nExecId)
            Else
                PrintLine(dst, newpfx2 & Chr(9) & oFind.GetExecutableType(nExecId))
            End If
            PrintLine(dst, "")
        Next
    End Sub

    'print out a workingstep
    Private Sub WriteWorkingstep(ByRef dst As Integer, ByRef pfx As String, ByRef nId As Long)
        If (nId = 0) Then Exit Sub

        Dim dBaseTime As Double
        Dim dOptimizedTime As Double
        Dim lTimeCount As Integer
        Dim dMaxFeed, dMinFeed, dThisFeed As Double
        Dim dMaxSpeed, dMinSpeed, dSpindleSpeed As Double
        Dim lTool As Long
        Dim lPath As Long
        Dim lPathIdx As Long
        Dim unitFeed As String
        Dim unitSpeed As String
        Dim strMinSpeed, strMaxSpeed As String
        Dim bDwell As Boolean
        Dim bNomSet, bNom As Boolean
        Dim bOnOff As Boolean
        Dim strM As String
        Dim strTimeUnit As String
        Dim strUnit As String

        strM = oFind.GetExecutableName(nId)
        Dim strType As String
        strType = oFind.GetExecutableType(nId)

        ' The CR LF inside the string puts the type on its own indented line below the name.
        PrintLine(dst, pfx & Chr(9) & strM & Chr(13) & Chr(10) & Chr(9) & strType)
        lTool = oFind.GetWorkingstepTool(nId)
        If (lTool <> 0) Then
            PrintLine(dst, Chr(9) & "Tool " & _
                        oFind.GetToolNumber(lTool, bNomSet) & ": " & _
                        oFind.GetToolIdentifier(lTool))
        End If
        ' lTimeCount only marks whether the min and max values have been seeded from the first
        ' non-dwell path; dwell paths never affect the feed or speed ranges.
        lTimeCount = 0
        For lPathIdx = 0 To oFind.GetWorkingstepPathCount(nId) - 1
            lPath = oFind.GetWorkingstepPathNext(nId, lPathIdx, bNom)
            'get the process data of the path
            oFind.GetPathProcess(lPath, _
                            dThisFeed, dSpindleSpeed, bDwell, bOnOff)

            If (Not bDwell) Then
                If (lTimeCount = 0) Then
                    dMaxSpeed = dSpindleSpeed
                    dMinSpeed = dSpindleSpeed
                    dMaxFeed = dThisFeed
                    dMinFeed = dThisFeed
                    lTimeCount = 1
                End If

                If (dThisFeed < dMinFeed) Then dMinFeed = dThisFeed
                If (dMaxFeed < dThisFeed) Then dMaxFeed = dThisFeed
                ' Speed extremes compare magnitudes but keep the sign, which encodes direction;
                ' for example, speeds -1200 and 800 give a min of 800 and a max of -1200.
                If (System.Math.Abs(dSpindleSpeed) < System.Math.Abs(dMinSpeed)) Then
                    dMinSpeed = dSpindleSpeed
                End If
                If (System.Math.Abs(dMaxSpeed) < System.Math.Abs(dSpindleSpeed)) Then
                    dMaxSpeed = dSpindleSpeed
                End If
            End If
        Next

        unitFeed = oFind.GetProcessFeedUnit(nId)
        unitSpeed = oFind.GetProcessSpeedUnit(nId)
        ' The unit text unknown is blanked so that no unit is shown; units are appended straight
        ' after the number with no space.
        If (unitFeed = "unknown") Then unitFeed = ""
        If (unitSpeed = "unknown") Then unitSpeed = ""

        ' If every path is a dwell, or there are no paths, feed and speed stay at their default 0,
        ' which prints Feed: 0 and Speed: Off.
        If (dMaxFeed = dMinFeed) Then
            PrintLine(dst, Chr(9) & "Feed: " & _
                            dMinFeed & unitFeed)
        Else
            PrintLine(dst, Chr(9) & "Feed: " & _
                            dMinFeed & unitFeed & " (min), " & _
                            dMaxFeed & unitFeed & " (max)")
        End If

        ' A negative speed prints as its magnitude with CW, a positive one with CCW, and zero as
        ' Off; in the example above, 800 prints 800 CCW and -1200 prints 1200 CW.
        If (dMinSpeed = 0) Then
            strMinSpeed = "Off"
        ElseIf (dMinSpeed < 0) Then
            strMinSpeed = (-dMinSpeed) & unitSpeed & " CW"
        Else
            strMinSpeed = dMinSpeed & unitSpeed & " CCW"
        End If
        If (dMaxSpeed = 0) Then
            strMaxSpeed = "Off"
        ElseIf (dMaxSpeed < 0) Then
            strMaxSpeed = (-dMaxSpeed) & unitSpeed & " CW"

        Else
            strMaxSpeed = dMaxSpeed & unitSpeed & " CCW"
        End If
        ' Speeds are compared signed, so -800 and 800 would still print as a min/max pair.
        If (dMaxSpeed = dMinSpeed) Then
            PrintLine(dst, Chr(9) & "Speed: " & strMinSpeed)
        Else
            PrintLine(dst, Chr(9) & "Speed: " & strMinSpeed & " (min), " & _
                    strMaxSpeed & " (max)")
        End If

        'get the times and units of the workingstep
        dBaseTime = oFind.GetExecutableBaseTime(nId)
        dOptimizedTime = oFind.GetExecutableOptimizedTime(nId)
        strTimeUnit = oFind.GetExecutableTimeUnit(nId)
        strUnit = oFind.GetExecutableDistanceUnit(nId)
        If (dBaseTime = dOptimizedTime) Then
            PrintLine(dst, Chr(9) & _
                       String.Format("Time: {0:0.##} {1}", _
                                dBaseTime, strTimeUnit))
        Else
            PrintLine(dst, Chr(9) & _
                        String.Format("Time: {0:0.##} (base), {1:0.##} (optimized) {2}", _
                                dBaseTime, dOptimizedTime, strTimeUnit))
        End If

        'write it out...
        PrintLine(dst, Chr(9) & _
                    String.Format("Distance: {0:0.##} {1}", _
                                oFind.GetExecutableDistance(nId), strUnit))
    End Sub
End Module
