Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' window code on one thread, as the program runs its windows, since the
''' default form instances belong to the thread that made them. It answers the message boxes (OK)
''' and save dialogs (the next name in SaveAs, or Cancel) that the code opens, keeping the texts,
''' and closes the windows that a test leaves open. An exception in the windows' event code, which
''' Mono hands to Application.ThreadException and goes on, fails the test.
''' </summary>
Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly SaveAs As New Queue(Of String)
    Private ReadOnly jobs As New BlockingCollection(Of Action)
    Private crash As Exception
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Sub New()
        Dim loopThread As New Thread(Sub()
                                         Dim answer As New System.Windows.Forms.Timer With {.Interval = 50}
                                         AddHandler answer.Tick, AddressOf AnswerDialogs
                                         AddHandler Application.ThreadException, Sub(sender, e) crash = e.Exception
                                         answer.Start()
                                         For Each job As Action In jobs.GetConsumingEnumerable()
                                             job()
                                         Next
                                     End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
    End Sub

    Private Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, Hidden).GetValue(owner)
    End Function

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If open.GetType().Name = "MessageBoxForm" Then
                Messages.Add(Field(open, "msgbox_text"))
                open.Controls.OfType(Of Button).First().PerformClick()
            ElseIf open.GetType().Name = "DialogForm" Then
                Dim dialog As Object = Field(open, "owner")
                Dim dialogType As Type = GetType(FileDialog)
                If SaveAs.Count = 0 Then
                    CType(dialogType.GetField("cancelButton", Hidden).GetValue(dialog), Button).PerformClick()
                Else
                    CType(dialogType.GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = SaveAs.Dequeue()
                    CType(dialogType.GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    Sub Run(ByVal job As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        jobs.Add(Sub()
                     Try
                         Messages.Clear()
                         crash = Nothing
                         job()
                         Application.DoEvents()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     If failure Is Nothing Then failure = crash
                     For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                         open.Close()
                     Next
                     done.Set()
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception("on the window thread, after the messages: " & String.Join(" | ", Messages), failure)
    End Sub
End Module
