' Test classes share the program's one main window and its settings: they run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread for the whole run, as the program runs on its own: the
''' default form instances (My.Forms.Main, that the program's code reaches as Main) belong to it.
''' </summary>
Module UI
    Private ReadOnly queue As New BlockingCollection(Of Action)
    Private thread As Thread

    Public Sub Run(ByVal work As Action)
        ' Test classes run side by side: only the first of them starts the thread.
        SyncLock queue
            If thread Is Nothing Then
                thread = New Thread(AddressOf Loop_) With {.IsBackground = True}
                thread.SetApartmentState(ApartmentState.STA)
                thread.Start()
                AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf DisposeForms
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            queue.Add(Sub()
                          Try
                              work()
                              ' Pending paints run before the test goes on, so none is cut off at the end of the run.
                              Application.DoEvents()
                          Catch ex As Exception
                              failure = ex
                          End Try
                          done.Set()
                      End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' At the end of the run the windows are disposed on their own thread, so that no finalizer
    ''' reaches them once the display has gone (Mono then crashes and the run fails).
    ''' </summary>
    Private Sub DisposeForms(ByVal sender As Object, ByVal e As EventArgs)
        Using done As New ManualResetEventSlim()
            queue.Add(Sub()
                          For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                              Try
                                  f.Dispose()
                              Catch ex As Exception
                              End Try
                          Next
                          done.Set()
                      End Sub)
            done.Wait(5000)
        End Using
    End Sub

    Private Sub Loop_()
        For Each a As Action In queue.GetConsumingEnumerable()
            a()
        Next
    End Sub

    ''' <summary>
    ''' The program's main window, started as the program starts it: created, shown (Load runs),
    ''' with no startup notice.
    ''' </summary>
    Public Function MainForm() As STEPNCExplorer.Main
        Dim m As STEPNCExplorer.Main = STEPNCExplorer.My.MyProject.Forms.Main
        If Not m.Visible Then
            UserSettings.SaveBoolean("Free Version", "Show Startup Notice", False)
            m.Show()
            Application.DoEvents()
        End If
        Return m
    End Function

    ''' <summary>
    ''' Runs work while a timer hands each modal dialog it opens (nested ones too, and the same
    ''' one each time it opens) to answer, which fills it and closes it through its own buttons. A
    ''' failed answer, or one that leaves its dialog open, closes the dialog and is thrown after work.
    ''' </summary>
    Public Sub Answering(ByVal answer As Action(Of Form), ByVal work As Action)
        Dim busy As New HashSet(Of Form), failure As Exception = Nothing
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not (f.Modal AndAlso f.Visible AndAlso busy.Add(f)) Then Continue For
                                       ' Answered from the message loop, not inside the tick, so that the
                                       ' timer goes on to answer a dialog that the answer opens in turn.
                                       f.BeginInvoke(Sub()
                                                         Try
                                                             answer(f)
                                                             ' A dialog that its answer leaves open (its button joined to nothing) fails the test.
                                                             If f.Visible AndAlso f.DialogResult = DialogResult.None Then Throw New Exception(f.Text & ": left open by its answer")
                                                         Catch ex As Exception
                                                             failure = ex
                                                             f.Close()
                                                         End Try
                                                         busy.Remove(f)
                                                     End Sub)
                                       Exit For
                                   Next
                               End Sub
            t.Start()
            work()
            t.Stop()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Runs a test on the UI thread on a fresh copy of a sample design, opened as the program
    ''' opens a file (a design left changed before is not saved); lines given in extra are added
    ''' to the copy first. At the end the windows the test opened are closed, the tabs it showed
    ''' are put back and the copy is saved, so that no later test is asked whether to save it.
    ''' </summary>
    Public Sub OnSample(ByVal name As String, ByVal work As Action(Of STEPNCExplorer.Main), Optional ByVal extra As String = "")
        Run(Sub()
                Dim m = MainForm()
                Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "sample-copies")).FullName
                Dim f = Path.Combine(dir, name)
                File.Copy(Path.Combine(Path.GetDirectoryName(GetType(STEPNCExplorer.Main).Assembly.Location), "samples", name), f, True)
                File.AppendAllText(f, extra)
                Answering(Choosing("No"), Sub() m.OpenFile(f))
                Assert.Equal(f, m.ctlExplore.Data.strFileName)
                Dim before = Application.OpenForms.Cast(Of Form)().ToList()
                Dim tabs = {"tabsMain", "tabsProg"}.Select(Function(t) CType(Member(m.ctlExplore, t), TabControl)).ToList()
                Dim shown = tabs.Select(Function(t) t.SelectedTab).ToList()
                Try
                    work(m)
                Finally
                    For Each opened In Application.OpenForms.Cast(Of Form)().Except(before).ToList()
                        opened.Close()
                    Next
                    For i = 0 To tabs.Count - 1
                        If tabs(i).TabPages.Contains(shown(i)) Then tabs(i).SelectedTab = shown(i)
                    Next
                    m.ctlExplore.Data.Save()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the named menu item, toolbar button or button of a form or control, so that the
    ''' handler the program joins to it runs; a menu item's menus are opened first, as the user does.
    ''' </summary>
    Public Sub Click(ByVal target As Object, ByVal name As String)
        Dim c = Member(target, name)
        If TypeOf c Is ToolStripItem Then Open(c.OwnerItem)
        c.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens a menu item's drop-down and the menus that hold it (their opening handlers run and
    ''' their items paint), then closes them.
    ''' </summary>
    Public Sub Open(ByVal item As ToolStripDropDownItem)
        If item Is Nothing Then Return
        Dim chain As New List(Of ToolStripDropDownItem)
        While item IsNot Nothing
            chain.Insert(0, item)
            item = TryCast(item.OwnerItem, ToolStripDropDownItem)
        End While
        For Each i In chain
            i.ShowDropDown()
            Application.DoEvents()
        Next
        chain(0).HideDropDown()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A Protected or Private field, property or WithEvents control of a form or control.
    ''' </summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim p = target.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return target.GetType().GetField(name, flags).GetValue(target)
    End Function

    ''' <summary>
    ''' Answers an open or save file dialog with the given path, or a message box with the button
    ''' of the given text.
    ''' </summary>
    Public Function Choosing(ByVal answer As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim boxes = AllControls(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).ToList()
                   Dim accept As String = answer
                   If boxes.Count > 0 Then
                       boxes.OrderBy(Function(c) c.Top).First().Text = answer
                       accept = If(AllControls(f).OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Save"), "Save", "Open")
                   End If
                   AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = accept).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Runs work answering its modal windows; returns the messages (or titles) they showed.
    ''' </summary>
    Public Function Said(ByVal answer As Action(Of Form), ByVal work As Action) As List(Of String)
        Dim seen As New List(Of String)
        Answering(Sub(f)
                      ' A message box draws its text: Mono keeps it in msgbox_text.
                      Dim msg = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                      seen.Add(If(msg IsNot Nothing, CStr(msg.GetValue(f)), f.Text))
                      answer(f)
                  End Sub, work)
        Return seen
    End Function

    ''' <summary>
    ''' Types into a box of a dialog and leaves it, so what it is bound to takes the text.
    ''' </summary>
    Public Sub Type(ByVal f As Control, ByVal box As String, ByVal text As String)
        Dim tb = CType(Member(f, box), Control)
        tb.Text = text
        For Each b As Binding In tb.DataBindings
            b.WriteValue()
        Next
    End Sub

    ''' <summary>
    ''' A face picked in the 3D view: the view raises its PickFace event, as a click does.
    ''' </summary>
    Public Sub PickFace(ByVal face As Long)
        Dim v = MainForm().ctlExplore.ViewCtl
        Dim handler = CType(GetType(STEPNCLib.GeomView).GetField("PickFaceEvent", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(v), [Delegate])
        handler.DynamicInvoke(v, New STEPNCLib.GeomView.PickGeomEventArgs(face, 0, 0, 0))
    End Sub

    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(AllControls(k)))
    End Function

    Public Function AllNodes(ByVal tree As TreeView) As List(Of TreeNode)
        Dim all As New List(Of TreeNode), todo As New Stack(Of TreeNode)(tree.Nodes.Cast(Of TreeNode)().Reverse())
        While todo.Count > 0
            Dim n = todo.Pop()
            all.Add(n)
            For i As Integer = n.Nodes.Count - 1 To 0 Step -1
                todo.Push(n.Nodes(i))
            Next
        End While
        Return all
    End Function

    ''' <summary>
    ''' The names of the executables of the open design, walked from the main workplan.
    ''' </summary>
    Public Function Names(ByVal data As StpData) As List(Of String)
        Dim all As New List(Of String), todo As New Stack(Of Long)
        todo.Push(data.oFind.GetMainWorkplan())
        While todo.Count > 0
            Dim id = todo.Pop()
            all.Add(data.oFind.GetExecutableName(id))
            For i As Long = 0 To data.oFind.GetNestedExecutableCount(id) - 1
                todo.Push(data.oFind.GetNestedExecutableNext(id, i))
            Next
        End While
        Return all
    End Function

    ''' <summary>
    ''' Shows the tab that holds the named control of the explore view (treePartProp, lstFeats, ...)
    ''' and returns the control.
    ''' </summary>
    Public Function ShowTab(ByVal m As STEPNCExplorer.Main, ByVal name As String) As Control
        Dim c As Control = Member(m.ctlExplore, name)
        DirectCast(c.Parent.Parent, TabControl).SelectedTab = DirectCast(c.Parent, TabPage)
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>
    ''' The first node of a tree control with the given key (an entity's is "#" and its id).
    ''' </summary>
    Public Function NodeOf(ByVal tree As Control, ByVal key As String) As TreeNode
        Return DirectCast(Member(tree, "treeVals"), TreeView).Nodes.Find(key, True)(0)
    End Function

    ''' <summary>
    ''' Calls a private method of a form or control with the given arguments (a pick handler, ...).
    ''' </summary>
    Public Sub CallPrivate(ByVal target As Object, ByVal method As String, ParamArray args() As Object)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Right-clicks a node where it shows; the tree's own handler opens its context menu.
    ''' </summary>
    Public Sub RightClick(ByVal node As TreeNode)
        node.EnsureVisible()
        Dim at As New Drawing.Point(node.Bounds.X + 4, node.Bounds.Y + 4)
        Assert.Same(node, node.TreeView.GetNodeAt(at))
        CallPrivate(node.TreeView, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0))
    End Sub

    ''' <summary>
    ''' Right-clicks a node of a tree control and clicks the named item of the menu it offers.
    ''' </summary>
    Public Sub PopClick(ByVal tree As Control, ByVal node As TreeNode, ByVal item As String)
        RightClick(node)
        Dim it As ToolStripItem = Member(tree, item)
        Assert.True(it.Visible, item & " is not offered")
        DirectCast(Member(tree, "mnu_pop"), ContextMenuStrip).Close()
        it.PerformClick()
    End Sub

    ''' <summary>
    ''' Presses a key in a control (Enter is ChrW(13)).
    ''' </summary>
    Public Sub PressKey(ByVal c As Control, ByVal ch As Char)
        CallPrivate(c, "OnKeyPress", New KeyPressEventArgs(ch))
    End Sub

    ''' <summary>
    ''' Types text into the edit box of a node being edited and ends the edit as Enter does.
    ''' </summary>
    Public Sub TypeLabel(ByVal node As TreeNode, ByVal text As String)
        Assert.True(node.IsEditing, "no edit started on " & node.Text)
        node.TreeView.Controls.OfType(Of TextBox)().First().Text = text
        node.EndEdit(False)
    End Sub
End Module
