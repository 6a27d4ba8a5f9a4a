''' <summary>
''' Draws a label whose text is rotated about the control's center. Setting Angle, LabelText or
''' Alignment stores the value and invalidates the control, and so does a resize. The Paint handler
''' then fills the background and draws a one-pixel gray border. It moves the origin to the center,
''' rotates by the angle, and draws the text at that origin.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute("D:\Downloads\Slidebar\Slidebar\toolbox.bmp")> _
Public Class RoLabel
    Inherits System.Windows.Forms.UserControl

    Private _angle As Single
    Private _text As String
    Private _align As StringAlignment


#Region " Properties "

    <System.ComponentModel.CategoryAttribute("Appearance"), _
    System.ComponentModel.DescriptionAttribute("The angle of rotation for the label's Text property. " & _
    "Use negative numbers for clockwise rotation.")> _
    Public Property Angle() As Single
        Get
            Return _angle
        End Get
        Set(ByVal Value As Single)
            ' The bound is a strict test on the absolute value, so 360.5 passes and only
            ' magnitudes of 361 or more throw.
            If System.Math.Abs(Value) < 361 Then
                _angle = Value
                Invalidate()
            Else
                Throw New System.ArgumentOutOfRangeException("Angle", "Angle must be " & _
                    "between -360 and 360 degrees.")
            End If
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Appearance"), _
    System.ComponentModel.DescriptionAttribute("The string of data to be displayed in " & _
    "the label.")> _
    Public Property LabelText() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Appearance"), _
    System.ComponentModel.DescriptionAttribute("Determines from which end (or center) " & _
    "the LabelText data is drawn.")> _
    Public Property Alignment() As StringAlignment
        Get
            Return _align
        End Get
        Set(ByVal Value As StringAlignment)
            _align = Value
            Invalidate()
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _angle = 0.0
        ' Takes whatever Name holds at construction, so a later rename does not change the text.
        _text = Name
        _align = StringAlignment.Center
        ' Double buffering draws the fill, border and text off screen first, avoiding flicker on
        ' each invalidate.
        SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub

    Private Sub RoLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' NoClip keeps rotated text visible when it reaches past the layout area.
        Dim sf As New StringFormat(StringFormatFlags.NoClip)
        sf.Alignment = _align
        sf.LineAlignment = StringAlignment.Center
        Dim gr As Graphics = e.Graphics


        ' Paint the background
        Using back As New SolidBrush(Me.BackColor)
            gr.FillRectangle(back, e.ClipRectangle)
        End Using


        ' Draw the border
        Const bw As Integer = 1
        Dim bc As Color = System.Drawing.SystemColors.GrayText
        Dim bbs As ButtonBorderStyle = ButtonBorderStyle.Solid

        System.Windows.Forms.ControlPaint.DrawBorder( _
            gr, Me.DisplayRectangle, bc, bw, bbs, bc, bw, bbs, bc, bw, bbs, bc, bw, bbs)

        ' Translate to center of label
        Dim sz As Size = Me.Size
        ' For a 100x40 control, the origin moves to (50, 20), so rotation pivots on the center.
        gr.TranslateTransform(sz.Width / 2, sz.Height / 2)

        ' Rotate the transformation matrix
        gr.RotateTransform(_angle)

        ' Paint the text
        Using fore As New SolidBrush(Me.ForeColor)
            ' The text is drawn at the translated origin, so Near alignment starts the text at the
            ' center and Far ends it there.
            gr.DrawString(_text, Me.Font, fore, 0, 0, sf)
        End Using
        sf.Dispose()

    End Sub

    Private Sub RoLabel_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Size changes move the center, so the control must repaint.
        Invalidate()
    End Sub

End Class
