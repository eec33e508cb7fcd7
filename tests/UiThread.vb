Imports System.Threading

''' <summary>
''' Runs test code on one STA thread, so that the program's default form instances (which are
''' per thread) and its DoEvents wait loops behave as they do in the running program.
''' </summary>
Public Module UiThread
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Worker As Thread

    Public Sub Run(ByVal body As Action)
        If Worker Is Nothing Then
            Worker = New Thread(Sub()
                                    For Each item As Action In Work.GetConsumingEnumerable()
                                        item()
                                    Next
                                End Sub)
            Worker.IsBackground = True
            Worker.SetApartmentState(ApartmentState.STA)
            Worker.Start()
        End If
        Dim failure As Exception = Nothing
        Using finished As New ManualResetEventSlim(False)
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             finished.Set()
                         End Try
                     End Sub)
            finished.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub
End Module
