''' <summary>
''' Exercises Slidebar's sliding through its Expanded and ExpandedWidth properties and its
''' BeforeSlide and AfterSlide events. xUnit builds a new instance for each test, so every test gets
''' a fresh bar that holds one ListBox and is shown by Host.Show. The constructor counts AfterSlide
''' raises in afterSlides. A slide ends only while messages are pumped, so the tests wait through
''' Host.WaitFor for that count to rise before they check widths or visibility.
''' </summary>
Public Class SlidebarTests
    Implements IDisposable

    Private ReadOnly bar As New Slidebar
    Private ReadOnly child As New ListBox
    Private ReadOnly form As Form
    Private afterSlides As Integer

    Public Sub New()
        bar.Controls.Add(child)
        AddHandler bar.AfterSlide, Sub() afterSlides += 1
        form = Host.Show(bar)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Sub Slide(ByVal expand As Boolean)
        ' Takes the count before Expanded is set, so only an AfterSlide raised by this change ends
        ' the wait.
        Dim before As Integer = afterSlides
        bar.Expanded = expand
        Assert.True(Host.WaitFor(Function() afterSlides > before), "the slide did not end")
    End Sub

    <Fact()> Public Sub ExpandedSlidesInStepsAndShowsChildrenOnlyWhenOpen()
        ' A new bar stands at its designer width 328 but reports collapsed: open it, then slide.
        Slide(True)
        Dim seen As New List(Of String)
        Dim mark As Func(Of String) = Function() If(child.Visible, "+", "-") & If(bar.Controls(0).Visible, "", " caption hidden")
        AddHandler bar.Resize, Sub() seen.Add(bar.Width & mark())
        AddHandler bar.AfterSlide, Sub() seen.Add("after" & mark())
        bar.Expanded = False
        Assert.False(bar.Expanded)
        ' Two, because the opening Slide(True) already raised one.
        Assert.True(Host.WaitFor(Function() afterSlides = 2))
        bar.Expanded = True
        Assert.True(bar.Expanded)
        Assert.True(Host.WaitFor(Function() afterSlides = 3))
        ' Closing steps down by 60 from 328 and stops at 25, not 28. Opening steps up from 25 and
        ' stops at 328, not 325. The list stays hidden until the opening slide ends.
        Assert.Equal("268- 208- 148- 88- 25- after- 85- 145- 205- 265- 328- after+", String.Join(" ", seen))
    End Sub

    Private expandingSeen As Boolean
    Private Sub Veto(ByVal Expanding As Boolean, ByRef Cancel As Boolean)
        expandingSeen = Expanding
        Cancel = True
    End Sub

    <Fact()> Public Sub BeforeSlideCanCancelTheSlide()
        Slide(True) : Slide(False)
        AddHandler bar.BeforeSlide, AddressOf Veto
        bar.Expanded = True
        ' This short wait is expected to time out; it only gives a wrongly started slide time to
        ' run.
        Host.WaitFor(Function() afterSlides > 2, 0.5)
        Assert.True(expandingSeen)
        Assert.False(bar.Expanded)
        Assert.Equal(25, bar.Width)
        Assert.Equal(2, afterSlides)
    End Sub

    <Fact()> Public Sub HoveringTheCaptionOpensAndLeavingCloses()
        Slide(True) : Slide(False)
        Dim caption As Control = bar.Controls(0)
        Dim highlighted As Boolean
        AddHandler bar.BeforeSlide, Sub() highlighted = (caption.BackColor = SystemColors.Highlight)
        Cursor.Position = caption.PointToScreen(New Point(12, 52))
        Assert.True(Host.WaitFor(Function() afterSlides = 3 AndAlso bar.Expanded), "hovering did not open the bar")
        Assert.True(highlighted)
        Assert.Equal(328, bar.Width)
        Cursor.Position = bar.PointToScreen(New Point(bar.Width + 100, 50))
        Assert.True(Host.WaitFor(Function() afterSlides = 4 AndAlso Not bar.Expanded), "leaving did not close the bar")
        Assert.Equal(25, bar.Width)
    End Sub

    <Fact()> Public Sub ExpandedWidthIgnoresNarrowValuesAndWidensAnOpenBar()
        Slide(True)
        bar.ExpandedWidth = 24
        Assert.Equal(328, bar.ExpandedWidth)
        bar.ExpandedWidth = 400
        Assert.Equal(400, bar.Width)
        bar.ExpandedWidth = 200
        ' A narrower value leaves the open bar as it is and applies at the next opening.
        Assert.Equal(400, bar.Width)
        Slide(False) : Slide(True)
        Assert.Equal(200, bar.Width)
    End Sub

End Class
