Public Class Slidebar
    Inherits System.Windows.Forms.ContainerControl

    Event BeforeSlide(ByVal Expanding As Boolean, ByRef Cancel As Boolean)
    Event AfterSlide()

#Region " State Constants "
    ' This constant basically is a way to allow
    ' changing this value later, so that changes here
    ' make their impact here and sub-impactors. 
    Const COLLAPSED_WIDTH_PIXELS As Integer = 24
#End Region

#Region " Slidebar Properties "
    Private m_Expanded As Boolean
    Private m_Moving As Boolean
    Private m_ExpandedWidth As Integer
    Private _bw As Int32 = 1
    Private _bc As System.Drawing.Color = SystemColors.GrayText
    Private _bbs As ButtonBorderStyle = ButtonBorderStyle.Solid
    Private _edge As Rectangle
    Private _step As Integer, _destWidth As Integer

    Public Property ExpandedWidth() As Integer
        Get
            Return m_ExpandedWidth
        End Get
        Set(ByVal val As Integer)
            ' Widths of 24 or less are ignored. A narrower value while expanded applies only from
            ' the next expansion.
            If val > COLLAPSED_WIDTH_PIXELS Then
                If (val > m_ExpandedWidth) And m_Expanded Then
                    Me.Width = val
                End If
                m_ExpandedWidth = val
            End If
        End Set
    End Property
    Public Overrides Property Text() As String
        ' Bind to the rolCaption property rather than the property
        ' of the base class
        Get
            Return rolCaption.LabelText
        End Get
        Set(ByVal Value As String)
            rolCaption.LabelText = Value
            rolCaption.Invalidate()
        End Set
    End Property

    Public Property Expanded() As Boolean
        Get
            Return m_Expanded
        End Get
        Set(ByVal NewExpanded As Boolean)
            ' Expanded property operates as a toggle: When a new
            ' value is submitted, it toggles between its previous value and
            ' the new value
            If Not m_Expanded.Equals(NewExpanded) Then
                m_Expanded = DoSlide(NewExpanded)
            End If
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Slidebar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        Using back As New SolidBrush(Me.BackColor)
            g.FillRectangle(back, e.ClipRectangle)
        End Using
        ControlPaint.DrawBorder(g, Me._edge, Me._bc, Me._bw, Me._bbs, Me._bc, Me._bw, Me._bbs, Me._bc, Me._bw, Me._bbs, Me._bc, Me._bw, Me._bbs)
    End Sub

    Private Sub Slidebar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        _edge = Me.DisplayRectangle
        _edge.Inflate(-1, 0)

        ' Until a width above 24 is known, the current width is adopted, so the designer size sets
        ' the expanded width.
        If m_ExpandedWidth < COLLAPSED_WIDTH_PIXELS Then m_ExpandedWidth = Me.Width
        Me.Invalidate(True)
    End Sub

    Private Sub tmrSlide_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSlide.Tick
        ' Evaluates whether to continue sliding
        Me.tmrSlide.Enabled = False
        ' Snaps to the target once within two steps. With ExpandedWidth 328 the step is 60, so
        ' growing goes 25, 85, 145, 205, 265, then 328 on the fifth tick. A zero step snaps at once.
        If System.Math.Abs(Me.Width - _destWidth) < Math.Abs(2 * _step) Or _step = 0 Then
            Me.Width = _destWidth
            ' Children appear only once growth ends, while collapsing hides them before shrinking
            ' starts.
            SetChildrenVisible(m_Expanded)
            RaiseEvent AfterSlide()
            Me.m_Moving = False
        Else ' Sliding still needs to occur
            Me.Width = Me.Width + _step
            m_Moving = True
        End If
        Me.tmrSlide.Enabled = m_Moving
    End Sub

    Private Sub tmrDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelay.Tick
        ' Fire this off after half a second
        ' to open the slidebar, then disable this
        ' timer
        Me.tmrDelay.Enabled = False
        ' This timer serves both ways: caption hover opens the panel, and pointer absence closes
        ' it. tmrCheck then runs only while expanded.
        Me.Expanded = Not m_Expanded
        Me.tmrCheck.Enabled = m_Expanded
    End Sub

    Private Sub rolCaption_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rolCaption.MouseEnter
        If Not m_Expanded And Not m_Moving Then
            ' When mouse enters caption, turn on
            ' delay timer
            Me.rolCaption.BackColor = SystemColors.Highlight
            Me.rolCaption.ForeColor = SystemColors.HighlightText
            Me.tmrDelay.Enabled = True
        End If
    End Sub

    Private Sub rolCaption_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rolCaption.MouseLeave
        Me.rolCaption.BackColor = SystemColors.Control
        Me.rolCaption.ForeColor = SystemColors.GrayText
        Me.tmrDelay.Enabled = False
    End Sub

    Private Sub tmrCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheck.Tick
        Dim pt As Point = Me.PointToClient(Cursor.Position)
        ' Setting Enabled to True on a running timer does not restart it, so the 500 ms count
        ' starts when the pointer is first seen outside, and any tick inside resets it. Nothing is
        ' armed while sliding.
        If (Not Me.ClientRectangle.Contains(pt)) And (Not m_Moving) Then
            ' cursor has moved out of the slidebar
            Me.tmrDelay.Enabled = True
        Else
            Me.tmrDelay.Enabled = False
        End If


    End Sub

    Private Sub SetChildrenVisible(ByVal IsVisible As Boolean)
        ' Set visibility of all contained expandables
        Dim v As Integer
        ' Starts at 1 to skip index 0, which holds rolCaption as the first control added, so the
        ' caption stays visible while collapsed.
        For v = 1 To Me.Controls.Count - 1
            Me.Controls.Item(v).Visible = IsVisible
        Next
    End Sub

    Private Function DoSlide(ByVal NewExpanding As Boolean) As Boolean
        ' Widen or narrow the slidebar to the determined
        ' width, depending on the toggle state
        If Not Me.RaiseBeforeSlide(NewExpanding) Then Return m_Expanded

        m_Moving = True

        If NewExpanding Then ' Grow the slidebar
            _destWidth = m_ExpandedWidth
            _step = (m_ExpandedWidth - COLLAPSED_WIDTH_PIXELS) \ 5
        Else ' Shrink the slidebar
            SetChildrenVisible(False)
            _destWidth = COLLAPSED_WIDTH_PIXELS + 1
            _step = (m_ExpandedWidth - COLLAPSED_WIDTH_PIXELS) \ -5
        End If

        tmrSlide.Enabled = True

        ' The caller stores this at once, so Expanded reports the target state while the slide is
        ' still running.
        Return NewExpanding
    End Function

    Private Function RaiseBeforeSlide(ByVal NewExpanded As Boolean) As Boolean
        ' Raises the BeforeSlide event. If this does not
        ' return an explicit False, DoSlide allows sliding
        ' and returns True
        Dim Cancel As Boolean
        RaiseEvent BeforeSlide(NewExpanded, Cancel)
        Return (Cancel = False)
    End Function

End Class
