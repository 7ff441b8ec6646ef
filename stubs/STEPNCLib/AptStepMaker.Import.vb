' Stand-in for the STEP-NC engine's shape and STRL imports (part of STEPNCLib.AptStepMaker):
' reading geometry is the engine's and is not written here. An imported or generated shape is a
' workpiece entity named after its file or tool, assigned in the role asked; an STRL import copies
' entities from the design the link names, read beside the current one. See README.md ("Stand-ins").
Partial Public Class AptStepMaker

    ' The value that holds the workpiece of each role: on an executable, or on a tool for "tool".
    Private Shared ReadOnly RoleKeys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"asis", "WorkpieceAsIs"}, {"tobe", "WorkpieceToBe"}, {"delta", "WorkpieceRemoval"},
        {"fixture", "WorkpieceFixture"}, {"measure", "MeasurementWorkpiece"},
        {"measure_raw", "MeasurementWorkpiece"}, {"tool", "Product"}}

    ' Answers the new workpiece; 0, with the design as it was, for a file that is not there or an
    ' id that cannot take the role.
    Public Function ImportWorkpiece(ByVal nId As Long, ByVal strFile As String, ByVal strRole As String) As Long
        Dim key As String = Nothing
        If Not RoleKeys.TryGetValue(If(strRole, ""), key) OrElse Not File.Exists(strFile) Then Return 0
        Dim kind As String = If(key = "Product", "tool", "exec")
        If Not IsKind(nId, kind) Then Return 0
        Dim w = Make("workpiece", If(key = "WorkpieceFixture", "fixture", If(kind = "tool", "tool", "part")), Proj(), Path.GetFileNameWithoutExtension(strFile))
        Put(w, "File", strFile)
        PutRef(nId, key, w)
        Return w
    End Function

    ' The shape is not computed from the tool's parameters: a tool workpiece named after the tool.
    Public Function GenerateToolShape(ByVal nTool As Long) As Long
        If Not IsKind(nTool, "tool") Then Return 0
        Dim w = Make("workpiece", "tool", Proj(), Nm(nTool))
        PutRef(nTool, "Product", w)
        Return w
    End Function

    ' The linked executable is the link's workingstep, or its workplan for a workplan or a link
    ' without one. "workpiece": its workpieces, each set on nId in its role; "workingstep": the
    ' executable itself into nId; "tool": its tool's parameters into nId's tool. 0 on failure.
    Public Function ImportUsingSTRL(ByVal nId As Long, ByVal strRole As String) As Long
        Dim src As Design, wp As Long, ws As Long
        Try
            src = LinkedDesign(SGet(nId, "STRL"), wp, ws)
        Catch ex As Exception
            Return 0
        End Try
        Dim lnk As Long = If(IsPlan(nId) OrElse ws = 0, wp, ws)
        If Not IsKind(nId, "exec") OrElse Not src.Ents.ContainsKey(lnk) OrElse src.Ents(lnk).Kind <> "exec" Then Return 0
        Dim map As New Dictionary(Of Long, Long)
        Select Case strRole
            Case "workpiece"
                Dim keys = {"WorkpieceAsIs", "WorkpieceToBe", "WorkpieceRemoval", "WorkpieceFixture"}
                Dim wps = keys.Select(Function(k) InDesign(src, Function() Inherited(lnk, k))).ToList()
                If wps.All(Function(w) w = 0) Then Return 0
                CopyIn(src, wps.Where(Function(w) w <> 0), map)
                For i = 0 To keys.Length - 1
                    If wps(i) <> 0 Then PutRef(nId, keys(i), map(wps(i)))
                Next
            Case "workingstep"
                map(lnk) = nId
                CopyIn(src, {lnk}, map)
            Case "tool"
                Dim st = InDesign(src, Function() LGet(lnk, "Tool")), t = LGet(nId, "Tool")
                If Not src.Ents.ContainsKey(st) OrElse Not IsKind(t, "tool") Then Return 0
                map(st) = t
                CopyIn(src, {st}, map)
            Case Else
                Return 0
        End Select
        Return 1
    End Function

    ' Reads the design an STRL text names (relative to the current design's folder) without
    ' making it current, with the workplan and workingstep it points at.
    Private Shared Function LinkedDesign(ByVal strl As String, ByRef wp As Long, ByRef ws As Long) As Design
        Dim parts = strl.Trim().Split("?"c)
        Dim f = parts(0)
        If f.StartsWith("file://") Then f = f.Substring(7)
        If Not Path.IsPathRooted(f) AndAlso Cur.FileName <> "" Then f = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Cur.FileName)), f)
        For Each kv In parts.Skip(1).SelectMany(Function(p) p.Split("&"c))
            If kv.StartsWith("wp=") Then wp = CLng(Val(kv.Substring(3)))
            If kv.StartsWith("ws=") Then ws = CLng(Val(kv.Substring(3)))
        Next
        Return ReadDesign(f)
    End Function

    ' Runs a store query on another design.
    Private Shared Function InDesign(Of T)(ByVal d As Design, ByVal f As Func(Of T)) As T
        Dim here = Cur
        Cur = d
        Try
            Return f()
        Finally
            Cur = here
        End Try
    End Function

    ' Copies the trees of roots from src into the current design, with the top-level tree (not a
    ' workplan) of everything they refer to, references following the copies. A root that map
    ' already sends to an entity goes onto it: that entity takes its type, values (keeping its own
    ' name, number and STRL link) and children in place of its own.
    Private Shared Sub CopyIn(ByVal src As Design, ByVal roots As IEnumerable(Of Long), ByVal map As Dictionary(Of Long, Long))
        Dim onto As New HashSet(Of Long)(map.Keys), ids As New List(Of Long), todo As New Queue(Of Long)(roots)
        While todo.Count > 0
            For Each x In InDesign(src, Function() Tree(todo.Dequeue())).Where(Function(i) Not ids.Contains(i))
                ids.Add(x)
                For Each r In InDesign(src, Function() src.Ents(x).Vals.Keys.Where(Function(k) src.Ents(x).Vals(k).StartsWith("#")).SelectMany(Function(k) Refs(x, k)).ToList())
                    Dim top As Long = r
                    While src.Ents.ContainsKey(top) AndAlso src.Ents.ContainsKey(src.Ents(top).Parent) AndAlso src.Ents(src.Ents(top).Parent).Kind <> "project"
                        top = src.Ents(top).Parent
                    End While
                    If src.Ents.ContainsKey(top) AndAlso src.Ents(top).Kind <> "exec" AndAlso src.Ents(top).Kind <> "project" Then todo.Enqueue(top)
                Next
            Next
        End While
        For Each x In ids
            Dim s = src.Ents(x)
            If onto.Contains(x) Then
                For Each k In KidsOf(map(x)) : Kill(k) : Next
                For Each k In E(map(x)).Vals.Keys.Where(Function(v) v <> "Number" AndAlso v <> "STRL").ToList() : Put(map(x), k, "") : Next
                Retype(map(x), s.Type)
            Else
                map(x) = Make(s.Kind, s.Type, If(map.ContainsKey(s.Parent), map(s.Parent), Proj()), s.Name)
            End If
        Next
        For Each x In ids
            For Each kv In src.Ents(x).Vals.Where(Function(v) Not (onto.Contains(x) AndAlso (v.Key = "Number" OrElse v.Key = "STRL")))
                Dim mapped = InDesign(src, Function() Refs(x, kv.Key)).Where(Function(r) map.ContainsKey(r)).Select(Function(r) "#" & map(r))
                Put(map(x), kv.Key, If(kv.Value.StartsWith("#"), String.Join(",", mapped), kv.Value))
            Next
        Next
    End Sub

End Class
