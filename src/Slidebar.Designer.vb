Partial Class Slidebar
    Inherits System.Windows.Forms.ContainerControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.rolCaption = New com.selvetix.Slidebar.RoLabel
        Me.tmrSlide = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheck = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'rolCaption
        '
        Me.rolCaption.Alignment = System.Drawing.StringAlignment.Center
        Me.rolCaption.Angle = 90
        Me.rolCaption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rolCaption.Dock = System.Windows.Forms.DockStyle.Right
        Me.rolCaption.DockPadding.All = 0
        Me.rolCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rolCaption.LabelText = "Slidebar"
        Me.rolCaption.Location = New System.Drawing.Point(304, 0)
        Me.rolCaption.Name = "rolCaption"
        Me.rolCaption.Size = New System.Drawing.Size(24, 104)
        Me.rolCaption.TabIndex = 0
        Me.rolCaption.TabStop = False
        '
        'tmrSlide
        '
        Me.tmrSlide.Interval = 20
        '
        'tmrDelay
        '
        Me.tmrDelay.Interval = 500
        '
        'tmrCheck
        '
        Me.tmrCheck.Interval = 20
        '
        'Slidebar
        '
        Me.DockPadding.All = 0
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.rolCaption})
        Me.Name = "Slidebar"
        Me.Size = New System.Drawing.Size(328, 104)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rolCaption As com.selvetix.Slidebar.RoLabel
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents tmrSlide As System.Windows.Forms.Timer
    Friend WithEvents tmrCheck As System.Windows.Forms.Timer

End Class
