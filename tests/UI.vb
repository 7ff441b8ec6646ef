Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs test code on one UI thread for the whole run, as the program runs on its own: the
''' default form instances (My.Forms.Main, that the program's code reaches as Main) belong to it.
''' </summary>
Module UI
    Private ReadOnly queue As New BlockingCollection(Of Action)
    Private thread As Thread
    Private ReadOnly starting As New Object

    Public Sub Run(ByVal work As Action)
        ' Test classes run in parallel: only the first caller starts the thread.
        SyncLock starting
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
    ''' At the end of the run, disposes the forms on the UI thread while the display is still there:
    ''' left to Mono's finalizers at shutdown, their tool strip text boxes lay out after the display
    ''' has gone and the process crashes after the tests have passed.
    ''' </summary>
    Private Sub DisposeForms(ByVal sender As Object, ByVal e As EventArgs)
        Using done As New ManualResetEventSlim()
            queue.Add(Sub()
                          For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                              f.Dispose()
                          Next
                          done.Set()
                      End Sub)
            done.Wait(10000)
        End Using
    End Sub

    Private Sub Loop_()
        For Each a As Action In queue.GetConsumingEnumerable()
            a()
            Application.DoEvents()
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
    ''' Calls a Private handler of a form or control, as the user's click would.
    ''' </summary>
    Public Sub Click(ByVal target As Object, ByVal handler As String, Optional ByVal sender As Object = Nothing)
        Dim mi = target.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        mi.Invoke(target, New Object() {sender, EventArgs.Empty})
    End Sub
End Module
