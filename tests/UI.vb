Imports System.Collections.Concurrent
Imports System.Data.SqlServerCe
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one thread, as the program does: My.Forms default instances are per
''' thread. Dialogs that a step opens are answered by timers on that thread.
''' </summary>
Public Module UI
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private started As Boolean

    ''' <summary>How often the program asked to end (Application.Exit); the test process stays.</summary>
    Public ExitCalls As Integer
    ' A failure inside an answer to a dialog, which runs in the dialog's message loop.
    Private answerFailure As Exception
    Private ReadOnly answeredBoxes As New List(Of Form)

    ''' <summary>Runs a test's body on the forms' thread and hands back its failure.</summary>
    Public Sub Run(ByVal body As Action)
        SyncLock work
            If Not started Then
                Dim t As New Thread(Sub()
                                        ' Where the program looks for registered programs (Excel); nothing is registered at first.
                                        If IO.Directory.Exists("registry") Then IO.Directory.Delete("registry", True)
                                        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", IO.Path.GetFullPath("registry"))
                                        ' The first form: Application.Exit asks it first, and it refuses.
                                        Dim sentinel As New Form() With {.ShowInTaskbar = False, .Opacity = 0}
                                        AddHandler sentinel.FormClosing, Sub(s, e)
                                                                             If e.CloseReason = CloseReason.ApplicationExitCall Then ExitCalls += 1
                                                                             e.Cancel = True
                                                                         End Sub
                                        sentinel.Show()
                                        For Each a As Action In work.GetConsumingEnumerable()
                                            a()
                                        Next
                                    End Sub)
                t.SetApartmentState(ApartmentState.STA)
                t.IsBackground = True
                t.Start()
                started = True
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     answerFailure = Nothing
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         CloseDialogs()
                         For Each box As Form In answeredBoxes
                             box.Dispose()
                         Next
                         answeredBoxes.Clear()
                         If answerFailure IsNot Nothing Then failure = answerFailure
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' The program as a user finds it after accepting the agreement: the main window shown, on a
    ''' database holding only what the test puts in.
    ''' </summary>
    Public Function Main() As emailclient.obzor
        Dim f As emailclient.obzor = emailclient.My.MyProject.Forms.obzor
        If Not f.Visible Then
            Answer(Of emailclient.License)(Sub(l) l.btnAccept.PerformClick())
            f.Show()
            Pump()
        End If
        Return f
    End Function

    Public Sub ClearDatabase()
        For Each table As String In {"warehouse", "clients", "pending", "reserved", "sold", "cancelled"}
            Exec("DELETE FROM " & table)
        Next
    End Sub

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim conn As New SqlCeConnection()
        conn.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"
        conn.Open()
        Dim cmd As New SqlCeCommand(sql, conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    Public Function Query(ByVal sql As String) As List(Of String)
        Dim rows As New List(Of String)
        Dim conn As New SqlCeConnection()
        conn.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"
        conn.Open()
        Dim r As SqlCeDataReader = New SqlCeCommand(sql, conn).ExecuteReader()
        While r.Read()
            rows.Add(r(0).ToString())
        End While
        conn.Close()
        Return rows
    End Function

    ''' <summary>
    ''' When a form of type T is shown, runs the answer on it once. The timer ticks in whatever
    ''' message loop runs, a modal dialog's included.
    ''' </summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        AnswerWhen(Function(f) TypeOf f Is T, Sub(f) act(DirectCast(f, T)))
    End Sub

    ''' <summary>Answers the next message box with the given button, keeping its text in seen.</summary>
    Public Sub AnswerBox(ByVal seen As List(Of String), Optional ByVal result As DialogResult = DialogResult.OK)
        AnswerWhen(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso Not answeredBoxes.Contains(f),
                   Sub(f)
                       seen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                       f.DialogResult = result
                       ' Left to the finalizer, the box would fail at the runner's exit under Mono.
                       answeredBoxes.Add(f)
                   End Sub)
    End Sub

    Public Sub AnswerWhen(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim tm As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Visible AndAlso match(f) Then
                                        tm.Stop()
                                        Try
                                            act(f)
                                        Catch ex As Exception
                                            If answerFailure Is Nothing Then answerFailure = ex
                                            If f.Modal Then f.DialogResult = DialogResult.Cancel
                                        End Try
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Lets the message loop run until the condition holds (or for a moment).</summary>
    Public Sub Pump(Optional ByVal until As Func(Of Boolean) = Nothing, Optional ByVal seconds As Integer = 20)
        Dim stopAt As Date = Now.AddSeconds(If(until Is Nothing, 0.3, seconds))
        Do
            Application.DoEvents()
            If until IsNot Nothing AndAlso until() Then Exit Sub
            Thread.Sleep(20)
        Loop While Now < stopAt
        If until IsNot Nothing Then Throw New TimeoutException("The program did not get there in time")
    End Sub

    ' A dialog left open by a failed step would block the next test.
    Private Sub CloseDialogs()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Modal Then f.DialogResult = DialogResult.Cancel
        Next
    End Sub
End Module
