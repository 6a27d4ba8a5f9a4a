' Mono's Windows Forms must not start on two threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Host

    ' Shows the control on a Form at a known place, with the pointer away from it.
    Function Show(ByVal control As Control) As Form
        Dim f As New Form
        f.StartPosition = FormStartPosition.Manual
        f.Bounds = New Rectangle(100, 100, 700, 300)
        f.Controls.Add(control)
        Cursor.Position = New Point(1000, 800)
        f.Show()
        Return f
    End Function

    ' Pumps messages until the condition holds or a generous deadline passes.
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition() OrElse DateTime.Now > deadline
            Application.DoEvents()
            System.Threading.Thread.Sleep(5)
        Loop
        Return condition()
    End Function

End Module
