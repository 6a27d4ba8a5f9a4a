' The library's example: a form that hosts a Slidebar and a RoLabel, and writes a console line at each slide.
Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the two slide handlers.
    ''' </summary>
    Private WithEvents bar As New Slidebar

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on its UI thread.
    ''' </summary>
    <STAThread()> Shared Sub Main()
        Application.Run(New ExampleForm)
    End Sub

    Public Sub New()
        Text = "Slidebar example"
        ClientSize = New Size(480, 260)

        Dim list As New ListBox
        list.Dock = DockStyle.Left
        list.Width = 175
        list.Items.AddRange(New Object() {"Inbox", "Drafts", "Sent", "Archive"})
        ' The list is docked left inside the 200-pixel bar as its content.
        bar.Controls.Add(list)
        bar.Text = "Folders"
        bar.Dock = DockStyle.Left
        bar.Width = 200
        ' Opening the bar returns it to this width, and the tests show that narrow values such as
        ' 24 are ignored.
        bar.ExpandedWidth = 200

        Dim label As New RoLabel
        label.Angle = -30
        label.LabelText = "Rotated label"
        label.BackColor = Color.LightYellow
        label.ForeColor = Color.DarkBlue
        label.Bounds = New Rectangle(260, 40, 180, 180)

        Controls.Add(label)
        Controls.Add(bar)
    End Sub

    ''' <summary>
    ''' The handler only logs and leaves Cancel as it was passed in.
    ''' </summary>
    Private Sub bar_BeforeSlide(ByVal Expanding As Boolean, ByRef Cancel As Boolean) Handles bar.BeforeSlide
        Console.WriteLine("BeforeSlide Expanding=" & Expanding)
    End Sub

    Private Sub bar_AfterSlide() Handles bar.AfterSlide
        Console.WriteLine("AfterSlide Expanded=" & bar.Expanded & " Width=" & bar.Width)
    End Sub

End Class
