Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs the tests' window code on one thread with a message loop, as the program does, since the
''' default form instances belong to the thread that made them.
''' </summary>
Module Ui
    Private ReadOnly jobs As New BlockingCollection(Of Action)

    Sub New()
        Dim loopThread As New Thread(Sub()
                                         For Each job As Action In jobs.GetConsumingEnumerable()
                                             job()
                                         Next
                                     End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
    End Sub

    Sub Run(ByVal job As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        jobs.Add(Sub()
                     Try
                         job()
                         Application.DoEvents()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception("on the window thread", failure)
    End Sub
End Module
