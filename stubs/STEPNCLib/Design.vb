' Stand-in for the STEP-NC engine's design in memory (STEPNCLib), which is not in the tree: the one
' store that Finder, AptStepMaker, Tolerance and Process share. A design is a table of entities,
' each with a Long id, a kind (exec, path, tool, workpiece, face, feature, tolerance, datum, target,
' technology, project, ...), the type name the program compares with (WORKPLAN, ROUND_HOLE, ...),
' a name, a parent, ordered children and named values. A value naming other entities is written
' "#id" (a list "#1,#2"). The file form is plain text: the first line is the magic line below, then
' one line an entity, "id | kind | type | parent | name | key=value | ...", parents before their
' children and children in their order; "\" escapes "|" (\p), "\" (\\) and line breaks (\n, \r).
' The Finder's cursor walks Designs, the designs opened or made in this run. See README.md.

Friend Class Entity
    Friend Id, Parent As Long
    Friend Kind, Type, Name As String
    Friend Kids As New List(Of Long)
    Friend Vals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
End Class

Friend Class Design
    Friend Ents As New Dictionary(Of Long, Entity)
    Friend Order As New List(Of Entity)          ' creation (file) order
    Friend NextId As Long = 1
    Friend FileName As String = ""
    Friend Modified As Boolean
    Friend View As Double()                      ' position kept by STRLCapture / an STRL link
    Friend Blocks As New List(Of Long)           ' executables of the last NC export, block n at n-1
End Class

Friend Module Store
    Friend Const Magic As String = "STEPNC-STANDIN 1"
    Friend ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Friend Designs As New List(Of Design)
    Friend Cur As New Design                     ' empty until a design is opened or made
    Friend DefaultUnits As String = "mm"
    ' Session options that belong to no design (NC export and probe planning settings, modes).
    Friend Opt As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Friend ReadOnly StepTypes As String() = {"MACHINING_WORKINGSTEP", "FREEFORM_OPERATION",
        "COMPENSATION_WORKINGSTEP", "WORKPIECE_PROBING", "WORKPIECE_COMPLETE_PROBING"}
    Friend ReadOnly PlanTypes As String() = {"WORKPLAN", "SELECTIVE", "PARALLEL", "NON_SEQUENTIAL"}

#Region "Entities and values"
    Friend Function E(id As Long) As Entity
        Dim x As Entity = Nothing
        Cur.Ents.TryGetValue(id, x)
        Return x
    End Function

    Friend Function Known(id As Long) As Boolean
        Return E(id) IsNot Nothing
    End Function

    Friend Function Typ(id As Long) As String
        Return If(E(id)?.Type, "")
    End Function

    Friend Function Nm(id As Long) As String
        Return If(E(id)?.Name, "")
    End Function

    Friend Function Par(id As Long) As Long
        Return If(E(id)?.Parent, 0)
    End Function

    Friend Function IsKind(id As Long, kind As String) As Boolean
        Return E(id)?.Kind = kind
    End Function

    Friend Function Has(id As Long, key As String) As Boolean
        Return Known(id) AndAlso E(id).Vals.ContainsKey(key)
    End Function

    Friend Function SGet(id As Long, key As String) As String
        Dim v As String = Nothing
        If Known(id) AndAlso E(id).Vals.TryGetValue(key, v) Then Return v
        Return ""
    End Function

    Friend Function NGet(id As Long, key As String) As Double
        Dim d As Double
        Double.TryParse(SGet(id, key).TrimStart("#"c), NumberStyles.Float, Inv, d)
        Return d
    End Function

    Friend Function LGet(id As Long, key As String) As Long
        Return CLng(Math.Round(NGet(id, key)))
    End Function

    Friend Function BGet(id As Long, key As String) As Boolean
        Dim s As String = SGet(id, key).ToLowerInvariant()
        Return s = "1" OrElse s = "-1" OrElse s = "true"
    End Function

    ' The getter form used by the program's "value and whether it is set" calls.
    Friend Function NHas(id As Long, key As String, ByRef isSet As Boolean) As Double
        isSet = Has(id, key)
        Return NGet(id, key)
    End Function

    Friend Function SHas(id As Long, key As String, ByRef isSet As Boolean) As String
        isSet = Has(id, key)
        Return SGet(id, key)
    End Function

    ' A unit: the stored one, else the given default for a known entity.
    Friend Function Unit(id As Long, key As String, dflt As String) As String
        Return If(Has(id, key), SGet(id, key), If(Known(id), dflt, ""))
    End Function

    Friend Function LenUnit() As String
        Return SGet(Proj(), "Units")
    End Function

    Friend Function Nums(id As Long, key As String, Optional n As Integer = 16) As Double()
        Dim parts = SGet(id, key).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim a(Math.Max(n, parts.Length) - 1) As Double
        For i = 0 To parts.Length - 1
            Double.TryParse(parts(i).Trim().TrimStart("#"c), NumberStyles.Float, Inv, a(i))
        Next
        Return a
    End Function

    Friend Function NumCount(id As Long, key As String) As Integer
        Return SGet(id, key).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    Friend Function Fmt(v As Object) As String
        If v Is Nothing Then Return ""
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CDbl(v).ToString("R", Inv)
        Return Convert.ToString(v, Inv)
    End Function

    ' Sets a value (an empty one removes it); a change through a setter marks the design modified.
    Friend Sub Put(id As Long, key As String, v As Object, Optional touch As Boolean = True)
        Dim x = E(id)
        If x Is Nothing Then Return
        Dim s = Fmt(v)
        If s = "" Then x.Vals.Remove(key) Else x.Vals(key) = s
        If touch Then Cur.Modified = True
    End Sub

    Friend Sub PutNums(id As Long, key As String, ParamArray d() As Double)
        Put(id, key, String.Join(",", d.Select(Function(v) v.ToString("R", Inv))))
    End Sub

    Friend Sub Rename(id As Long, name As String)
        If Known(id) Then E(id).Name = If(name, "") : Cur.Modified = True
    End Sub

    Friend Sub Retype(id As Long, type As String)
        If Known(id) Then E(id).Type = type : Cur.Modified = True
    End Sub
#End Region

#Region "References and lists"
    Friend Function Refs(id As Long, key As String) As List(Of Long)
        Return SGet(id, key).Split({","c}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(s) CLng(Val(s.Trim().TrimStart("#"c)))).Where(Function(r) r <> 0).ToList()
    End Function

    Friend Sub PutRefs(id As Long, key As String, l As IEnumerable(Of Long))
        Put(id, key, String.Join(",", l.Where(Function(r) r <> 0).Distinct().Select(Function(r) "#" & r)))
    End Sub

    Friend Sub PutRef(id As Long, key As String, r As Long)
        Put(id, key, If(r = 0, "", "#" & r))
    End Sub

    Friend Sub AddRef(id As Long, key As String, r As Long)
        PutRefs(id, key, Refs(id, key).Concat({r}))
    End Sub

    Friend Sub DelRef(id As Long, key As String, r As Long)
        PutRefs(id, key, Refs(id, key).Where(Function(x) x <> r))
    End Sub

    ' Item i of a list, 0 past its end: the Count/Next pairs the program walks.
    Friend Function Pick(l As IList(Of Long), i As Long) As Long
        Return If(i >= 0 AndAlso i < l.Count, l(CInt(i)), 0)
    End Function

    Friend Function KidsOf(id As Long, Optional kind As String = Nothing) As List(Of Long)
        If Not Known(id) Then Return New List(Of Long)
        Return E(id).Kids.Where(Function(k) kind Is Nothing OrElse IsKind(k, kind)).ToList()
    End Function

    Friend Function AllOf(kind As String, Optional type As String = Nothing) As List(Of Long)
        Return Cur.Order.Where(Function(x) x.Kind = kind AndAlso (type Is Nothing OrElse x.Type = type)).
            Select(Function(x) x.Id).ToList()
    End Function

    ' id and everything below it, parents first.
    Friend Function Tree(id As Long) As List(Of Long)
        Dim l As New List(Of Long)
        If Known(id) Then
            l.Add(id)
            For Each k In E(id).Kids : l.AddRange(Tree(k)) : Next
        End If
        Return l
    End Function

    ' Nearest entity of a kind at or above id.
    Friend Function Anc(id As Long, kind As String) As Long
        While Known(id)
            If IsKind(id, kind) Then Return id
            id = Par(id)
        End While
        Return 0
    End Function

    ' Entities whose reference list under key holds target.
    Friend Function Users(key As String, target As Long, Optional kind As String = Nothing) As List(Of Long)
        Return Cur.Order.Where(Function(x) (kind Is Nothing OrElse x.Kind = kind) AndAlso
            Refs(x.Id, key).Contains(target)).Select(Function(x) x.Id).ToList()
    End Function

    ' A reference value set on the executable, else inherited from the nearest enclosing one.
    Friend Function Inherited(id As Long, key As String) As Long
        While IsKind(id, "exec")
            If Has(id, key) Then Return LGet(id, key)
            id = Par(id)
        End While
        Return 0
    End Function
#End Region

#Region "Design structure"
    Friend Function Proj() As Long
        Return If(Cur.Order.FirstOrDefault(Function(x) x.Kind = "project")?.Id, 0)
    End Function

    Friend Function MainWp() As Long
        Return LGet(Proj(), "MainWorkplan")
    End Function

    Friend Function IsStep(id As Long) As Boolean
        Return IsKind(id, "exec") AndAlso StepTypes.Contains(Typ(id))
    End Function

    Friend Function IsPlan(id As Long) As Boolean
        Return IsKind(id, "exec") AndAlso PlanTypes.Contains(Typ(id))
    End Function

    ' Workingsteps at or under an executable; 0 means the whole design.
    Friend Function Steps(id As Long) As List(Of Long)
        If id = 0 Then Return Cur.Order.Where(Function(x) IsStep(x.Id)).Select(Function(x) x.Id).ToList()
        Return Tree(id).Where(Function(x) IsStep(x)).ToList()
    End Function

    ' Executables under a workplan, in program order (workplans before their contents).
    Friend Function Execs(id As Long) As List(Of Long)
        Return Tree(id).Where(Function(x) IsKind(x, "exec")).ToList()
    End Function

    Friend Function ToolSteps(tool As Long) As List(Of Long)
        Return Steps(0).Where(Function(s) LGet(s, "Tool") = tool).ToList()
    End Function

    Friend Function StepFeatures(ws As Long) As List(Of Long)
        Return Refs(ws, "Feature").Concat(Refs(ws, "FinalFeatures")).Distinct().ToList()
    End Function

    ' Faces an entity touches: its own, those of a workingstep's features, of the steps under an
    ' executable or of the steps that use a tool.
    Friend Function FacesOf(id As Long) As List(Of Long)
        If IsKind(id, "tool") Then Return ToolSteps(id).SelectMany(Function(s) FacesOf(s)).Distinct().ToList()
        If IsKind(id, "exec") AndAlso Not IsStep(id) Then Return Steps(id).SelectMany(Function(s) FacesOf(s)).Distinct().ToList()
        If IsKind(id, "face") Then Return New List(Of Long)({id})
        Return Refs(id, "Faces").Concat(Refs(id, "TargetFaces")).
            Concat(StepFeatures(id).SelectMany(Function(f) Refs(f, "Faces"))).Distinct().ToList()
    End Function

    ' Tolerances that share a face with an entity.
    Friend Function TolsOf(id As Long) As List(Of Long)
        Dim f = FacesOf(id)
        Return AllOf("tolerance").Where(Function(t) FacesOf(t).Intersect(f).Any()).ToList()
    End Function

    ' Creates an entity under parent, after child position "after" (-1: first; default: last).
    Friend Function Make(kind As String, type As String, parent As Long, name As String,
                         Optional after As Long = Long.MaxValue) As Long
        If parent <> 0 AndAlso Not Known(parent) Then Return 0
        Dim x As New Entity With {.Id = Cur.NextId, .Kind = kind, .Type = type, .Name = If(name, ""), .Parent = parent}
        Cur.NextId += 1
        Cur.Ents(x.Id) = x
        Cur.Order.Add(x)
        If parent <> 0 Then Insert(x.Id, parent, after)
        Cur.Modified = True
        Return x.Id
    End Function

    Friend Sub Insert(id As Long, parent As Long, after As Long)
        Dim kids = E(parent).Kids
        kids.Insert(If(after >= kids.Count, kids.Count, CInt(Math.Max(0, after + 1))), id)
        E(id).Parent = parent
    End Sub

    ' Moves an entity under a new parent after child position "after" (counted without it).
    Friend Function MoveTo(id As Long, parent As Long, after As Long) As Boolean
        If Not Known(id) OrElse Not Known(parent) OrElse Tree(id).Contains(parent) Then Return False
        If Known(Par(id)) Then E(Par(id)).Kids.Remove(id)
        Insert(id, parent, after)
        Cur.Modified = True
        Return True
    End Function

    ' Deletes an entity with everything under it and drops every reference to them.
    Friend Function Kill(id As Long) As Boolean
        If Not Known(id) Then Return False
        Dim gone = New HashSet(Of Long)(Tree(id))
        If Known(Par(id)) Then E(Par(id)).Kids.Remove(id)
        For Each g In gone
            Cur.Order.Remove(E(g)) : Cur.Ents.Remove(g)
        Next
        For Each x In Cur.Order
            For Each k In x.Vals.Keys.ToList()
                If x.Vals(k).StartsWith("#") AndAlso Refs(x.Id, k).Any(Function(r) gone.Contains(r)) Then
                    PutRefs(x.Id, k, Refs(x.Id, k).Where(Function(r) Not gone.Contains(r)))
                End If
            Next
        Next
        Cur.Modified = True
        Return True
    End Function

    ' True when any entity outside id's own tree refers to it or to something in it.
    Friend Function Referenced(id As Long) As Boolean
        Dim own = New HashSet(Of Long)(Tree(id))
        Return Cur.Order.Any(Function(x) Not own.Contains(x.Id) AndAlso
            x.Vals.Keys.Any(Function(k) x.Vals(k).StartsWith("#") AndAlso Refs(x.Id, k).Any(Function(r) own.Contains(r))))
    End Function

    ' Workpiece that owns a face, else the main workpiece, else the project.
    Friend Function OwnerWp(face As Long) As Long
        Dim w = Anc(face, "workpiece")
        If w = 0 Then w = Inherited(MainWp(), "WorkpieceToBe")
        Return If(w = 0, Proj(), w)
    End Function
#End Region

#Region "Helpers for the member bodies"
    Friend Sub Xyz(id As Long, key As String, at As Integer, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Dim a = Nums(id, key)
        x = a(at) : y = a(at + 1) : z = a(at + 2)
    End Sub

    ' A placement or setup: origin, z direction, x direction.
    Friend Sub Get9(id As Long, key As String, ByRef a0 As Double, ByRef a1 As Double, ByRef a2 As Double,
                    ByRef a3 As Double, ByRef a4 As Double, ByRef a5 As Double, ByRef a6 As Double, ByRef a7 As Double, ByRef a8 As Double)
        Xyz(id, key, 0, a0, a1, a2) : Xyz(id, key, 3, a3, a4, a5) : Xyz(id, key, 6, a6, a7, a8)
    End Sub

    ' Several numeric values at once, for the getters with many ByRef results.
    Friend Function Vs(id As Long, ParamArray keys() As String) As Double()
        Return keys.Select(Function(k) NGet(id, k)).ToArray()
    End Function

    Friend Function Collect(ids As IEnumerable(Of Long), key As String) As List(Of Long)
        Return ids.SelectMany(Function(i) Refs(i, key)).Distinct().ToList()
    End Function

    ' A technology, or the first one of a workingstep.
    Friend Function Tech(id As Long) As Long
        Return If(IsKind(id, "technology"), id, Pick(Refs(id, "Technology"), 0))
    End Function

    Friend Function FeedUnit() As String
        Return If(LenUnit() = "", "", LenUnit() & "/min")
    End Function

    ' ISO 13399 attributes are values named with a prefix: "N.name=value unit" or "S.name=value".
    Friend Function Attrs(id As Long, prefix As String) As List(Of String)
        If Not Known(id) Then Return New List(Of String)
        Return E(id).Vals.Keys.Where(Function(k) k.StartsWith(prefix)).ToList()
    End Function

    Friend Function Attr(id As Long, prefix As String, i As Long, ByRef name As String, ByRef unit As String) As String
        Dim k = Attrs(id, prefix).ElementAtOrDefault(CInt(i))
        If k Is Nothing Then Return ""
        Dim v = SGet(id, k).Trim()
        name = k.Substring(prefix.Length)
        unit = If(v.Contains(" "), v.Substring(v.IndexOf(" "c) + 1), "")
        Return If(v.Contains(" "), v.Substring(0, v.IndexOf(" "c)), v)
    End Function

    ' Feature profile queries: true when the feature's "Profile" is the one asked about.
    Friend Function Prof(id As Long, profile As String, ByRef nProfile As Long, ByRef depth As Double,
                         ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        nProfile = If(Known(id), id, 0) : depth = NGet(id, "Depth")
        Xyz(id, "Placement", 0, x, y, z)
        Return profile Is Nothing OrElse SGet(id, "Profile").Equals(profile, StringComparison.OrdinalIgnoreCase)
    End Function

    ' A new executable in a workplan or selective, after child position idx.
    Friend Function MakeExec(type As String, wp As Long, name As String, idx As Long) As Long
        Return If(IsPlan(wp), Make("exec", type, wp, name, idx), 0)
    End Function

    Friend Function ToolByNumber(num As String) As Long
        Return AllOf("tool").FirstOrDefault(Function(t) SGet(t, "Number") = num)
    End Function

    Friend Function FrameDefs() As List(Of Long)
        Return AllOf("exec", "COMPENSATION_WORKINGSTEP").Where(Function(x) BGet(x, "IsFrameDefinition")).ToList()
    End Function

    Friend Function Setups() As List(Of Long)
        Return AllOf("exec", "WORKPLAN").Where(Function(x) Has(x, "Setup")).ToList()
    End Function

    Friend Function MakeDatum(label As String, face As Long, modifier As String) As Long
        Dim d = Make("datum", "DATUM_DEFINED_BY_FEATURE", OwnerWp(face), label)
        AddRef(d, "Faces", face)
        Put(d, "Modifier", modifier)
        Return d
    End Function

    ' A tolerance on a face (and a second face for distances) with its value, plus/minus and the
    ' datums named by label ("A B", "A,B").
    Friend Function MakeTol(type As String, face As Long, value As Double, Optional datums As String = "",
                            Optional face2 As Long = 0, Optional plus As Double = 0, Optional minus As Double = 0) As Long
        Dim t = Make("tolerance", type, OwnerWp(face), "")
        AddRef(t, "Faces", face) : AddRef(t, "TargetFaces", face2)
        Put(t, "Value", value)
        If plus <> 0 OrElse minus <> 0 Then Put(t, "Plus", plus) : Put(t, "Minus", minus)
        PutRefs(t, "Datums", If(datums, "").Split(" ,;".ToCharArray(), StringSplitOptions.RemoveEmptyEntries).
            Select(Function(l) AllOf("datum").FirstOrDefault(Function(d) Nm(d).Equals(l, StringComparison.OrdinalIgnoreCase))))
        Return t
    End Function

    ' Grade of a measured tolerance: within plus/minus (or 80% of the zone) green, within the zone
    ' yellow, outside red; not measured: unknown.
    Friend Function Grade(t As Long) As String
        If Not IsKind(t, "tolerance") Then Return ""
        If Not Has(t, "MeasuredValue") Then Return "tolerance unknown"
        Dim m = NGet(t, "MeasuredValue"), v = NGet(t, "Value")
        If Has(t, "Plus") OrElse Has(t, "Minus") Then
            Return If(m - v <= NGet(t, "Plus") AndAlso m - v >= -Math.Abs(NGet(t, "Minus")), "tolerance green", "tolerance red")
        End If
        Return If(Math.Abs(m) <= 0.8 * v, "tolerance green", If(Math.Abs(m) <= v, "tolerance yellow", "tolerance red"))
    End Function

    Friend Function Worst(grades As IEnumerable(Of String)) As String
        For Each g In {"tolerance red", "tolerance yellow", "tolerance green", "tolerance unknown"}
            If grades.Contains(g) Then Return g
        Next
        Return "none"
    End Function

    Friend Sub PutBounds(id As Long, nomKey As String, key As String, nominal As Double, lower As Double,
                         lowerReason As String, upper As Double, upperReason As String)
        Put(id, nomKey, nominal) : Put(id, key & "Lower", lower) : Put(id, key & "LowerReason", lowerReason)
        Put(id, key & "Upper", upper) : Put(id, key & "UpperReason", upperReason)
    End Sub

    ' The technology to change for the steps in scope: itself when no other step uses it, else a
    ' copy that the steps in scope are moved to.
    Friend Function SplitTech(t As Long, scope As List(Of Long)) As Long
        Dim usedBy = Users("Technology", t, "exec")
        Dim mine = usedBy.Where(Function(u) scope.Contains(u)).ToList()
        If Not IsKind(t, "technology") OrElse mine.Count = 0 Then Return 0
        If mine.Count = usedBy.Count Then Return t
        Dim c = Make("technology", Typ(t), Par(t), Nm(t))
        For Each kv In E(t).Vals : Put(c, kv.Key, kv.Value) : Next
        For Each u In mine : PutRefs(u, "Technology", Refs(u, "Technology").Select(Function(r) If(r = t, c, r))) : Next
        Return c
    End Function

    ' Three faces in order (0 allowed), as the compensation workingsteps keep them.
    Friend Sub PutFaces3(id As Long, key As String, f1 As Long, f2 As Long, f3 As Long)
        Put(id, key, String.Join(",", {f1, f2, f3}.Select(Function(f) "#" & f)))
    End Sub

    Friend Function GetFaces3(id As Long, key As String, ByRef f1 As Long, ByRef f2 As Long, ByRef f3 As Long) As Long
        Dim a = Nums(id, key)
        f1 = CLng(a(0)) : f2 = CLng(a(1)) : f3 = CLng(a(2))
        Return {f1, f2, f3}.Count(Function(f) f <> 0)
    End Function

    ' STRL text of a position in the current design: "<file>?wp=..&ws=..&tp=..&t=..".
    Friend Function StrlFor(wp As Long, ws As Long, tp As Long, t As Double) As String
        Dim f = Cur.FileName
        Try
            f = Path.GetFullPath(f)
        Catch ex As Exception
        End Try
        Return String.Format(Inv, "{0}?wp={1}&ws={2}&tp={3}&t={4}", f, wp, ws, tp, Fmt(t))
    End Function

    ' Opens the design an STRL text names (relative to the current design's folder) and keeps the
    ' position it carries for STRLRestore.
    Friend Sub FollowStrl(strl As String)
        Dim parts = strl.Trim().Split("?"c)
        Dim f = parts(0)
        If f.StartsWith("file://") Then f = f.Substring(7)
        If Not Path.IsPathRooted(f) AndAlso Cur.FileName <> "" Then f = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Cur.FileName)), f)
        OpenDesign(f)
        If parts.Length < 2 Then Return
        Dim q = parts(1).Split("&"c).Where(Function(kv) kv.Contains("=")).
            ToDictionary(Function(kv) kv.Split("="c)(0), Function(kv) Val(kv.Split("="c)(1)))
        Cur.View = {"wp", "ws", "tp", "t"}.Select(Function(k) If(q.ContainsKey(k), q(k), 0.0)).ToArray()
    End Sub
#End Region

#Region "Designs and files"
    Friend Sub NewDesign(name As String)
        Cur = New Design With {.FileName = If(name, "")}
        Designs.Add(Cur)
        Dim p = Make("project", "PROJECT", 0, name)
        PutRef(p, "MainWorkplan", Make("exec", "WORKPLAN", p, "Main Workplan"))
        Cur.Modified = False
    End Sub

    Friend Function SamePath(a As String, b As String) As Boolean
        If String.IsNullOrEmpty(a) OrElse String.IsNullOrEmpty(b) Then Return False
        Try
            Return String.Equals(Path.GetFullPath(a), Path.GetFullPath(b), StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return a = b
        End Try
    End Function

    ' Reads a file in the form above and makes it the current design. A design already in the
    ' history under the same file is read again in its place, so opening twice adds nothing.
    Friend Sub OpenDesign(file As String)
        Dim d = ReadDesign(file)
        Dim i = Designs.FindIndex(Function(x) SamePath(x.FileName, file))
        If i >= 0 Then Designs(i) = d Else Designs.Add(d)
        Cur = d
    End Sub

    Friend Function ReadDesign(file As String) As Design
        Dim lines = IO.File.ReadAllLines(file)
        If lines.Length = 0 OrElse lines(0).Trim() <> Magic Then
            Throw New Exception("Not a STEP-NC design in the stand-in form: " & file)
        End If
        Dim d As New Design With {.FileName = file}
        For Each ln In lines.Skip(1)
            If ln.Trim() = "" OrElse ln.TrimStart().StartsWith("//") Then Continue For
            Dim f = ln.Split("|"c).Select(Function(s) Unesc(s.Trim())).ToArray()
            If f.Length < 5 Then Throw New Exception("Bad design line: " & ln)
            Dim x As New Entity With {.Id = CLng(f(0)), .Kind = f(1), .Type = f(2), .Parent = CLng(f(3)), .Name = f(4)}
            For Each kv In f.Skip(5).Where(Function(s) s.Contains("="))
                x.Vals(kv.Substring(0, kv.IndexOf("="c)).Trim()) = kv.Substring(kv.IndexOf("="c) + 1).Trim()
            Next
            d.Ents(x.Id) = x
            d.Order.Add(x)
            d.NextId = Math.Max(d.NextId, x.Id + 1)
        Next
        For Each x In d.Order
            If d.Ents.ContainsKey(x.Parent) Then d.Ents(x.Parent).Kids.Add(x.Id)
        Next
        Return d
    End Function

    Friend Function Esc(s As String) As String
        Return If(s, "").Replace("\", "\\").Replace("|", "\p").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Friend Function Unesc(s As String) As String
        Dim b As New Text.StringBuilder()
        Dim i = 0
        While i < s.Length
            If s(i) = "\"c AndAlso i + 1 < s.Length Then
                i += 1
                b.Append(If(s(i) = "p"c, "|", If(s(i) = "n"c, vbLf, If(s(i) = "r"c, vbCr, s(i).ToString()))))
            Else
                b.Append(s(i))
            End If
            i += 1
        End While
        Return b.ToString()
    End Function

    Friend Function LineOf(id As Long) As String
        Dim x = E(id)
        Return String.Join(" | ", {x.Id.ToString(), x.Kind, x.Type, x.Parent.ToString(), Esc(x.Name)}.
            Concat(x.Vals.Select(Function(kv) Esc(kv.Key) & "=" & Esc(kv.Value))))
    End Function

    ' Writes a header line and one line per entity: the saved design, or what an export was asked for.
    Friend Sub WriteLines(file As String, header As String, ids As IEnumerable(Of Long), Optional prefix As Func(Of Integer, String) = Nothing)
        Dim lines As New List(Of String) From {header}
        Dim n = 0
        For Each id In ids.Where(Function(i) Known(i))
            n += 1
            lines.Add(If(prefix Is Nothing, "", prefix(n)) & LineOf(id))
        Next
        IO.File.WriteAllLines(file, lines)
    End Sub

    ' The whole design, roots in creation order and each entity followed by its children.
    Friend Function AllIds() As List(Of Long)
        Return Cur.Order.Where(Function(x) Not Known(x.Parent)).SelectMany(Function(x) Tree(x.Id)).ToList()
    End Function

    ' Save as: the design takes the new file name and counts as unmodified.
    Friend Sub SaveDesign(file As String)
        WriteLines(file, Magic, AllIds())
        Cur.FileName = file
        Cur.Modified = False
    End Sub
#End Region

End Module
