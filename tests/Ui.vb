''' <summary>
''' Starts the program as its start does (CodeAlg.Main, on a thread of its own) and runs the tests' steps
''' on that thread, between its messages.
''' </summary>
Module Ui

    Private ReadOnly Started As Boolean = Start()

    Private Function Start() As Boolean
        File.Delete(FullPath("\data\base.mdb"))
        Dim created As New ManualResetEvent(False)
        Dim program As New Thread(Sub()
                                      ' The windows belong to the thread that first reaches CodeAlg.
                                      Dim main = WinMain0WinMain0
                                      created.Set()
                                      CodeAlg.Main()
                                  End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        created.WaitOne()
        Dim until = Date.Now.AddSeconds(20)
        Do Until WinMain0WinMain0.IsHandleCreated AndAlso WinMain0WinMain0.Visible OrElse Date.Now > until
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    Public Function Run(Of T)(steps As Func(Of T)) As T
        Return WinMain0WinMain0.Invoke(steps)
    End Function

    Public Sub Run(steps As Action)
        WinMain0WinMain0.Invoke(steps)
    End Sub

    ''' <summary>Waits up to 15 s for the condition, letting the program work meanwhile.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(15)
        Do Until Run(condition) OrElse Date.Now > until
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Runs the steps; clicks the button of the first message they show, as its user would.
    ''' Returns the message's title, or Nothing when none was shown.</summary>
    Public Function Answer(button As String, steps As Action) As String
        Dim title As String = Nothing
        Run(Sub()
                Dim timer As New Windows.Forms.Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           Dim box = Windows.Forms.Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.Modal)
                                           If box Is Nothing Then Return
                                           timer.Stop()
                                           title = box.Text
                                           box.Controls.OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
                                       End Sub
                timer.Start()
                steps()
                timer.Dispose()
            End Sub)
        Return title
    End Function

End Module

''' <summary>The tests run in the order of their names: the program's exit comes last.</summary>
Public Class ByName
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(c) c.TestMethod.Method.Name, StringComparer.Ordinal)
    End Function

End Class
