Partial Public Class ImprovedMotionParameterCtrl

    ''' <summary>
    ''' Für Windows Form designer erforderliche Methode. Keine Änderung vornehmen.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents AccelerationTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents LabelAcceleration As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Arc As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Spot As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Gripper As System.Windows.Forms.RadioButton
    Friend WithEvents LabelNewAcceleration As System.Windows.Forms.Label
    Friend WithEvents RB_Glue As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Default As System.Windows.Forms.RadioButton
    Friend WithEvents MainPanel As System.Windows.Forms.Panel

    ''' <summary>
    ''' Für Windows Form Designer erforderliche Variable.
    ''' </summary>
    Private components As System.ComponentModel.Container = Nothing

    ''' <summary>
    ''' Erforderliche Methode für die Designerunterstützung. Keine Änderung vornehmen.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelAcceleration = New System.Windows.Forms.Label
        Me.LabelNewAcceleration = New System.Windows.Forms.Label
        Me.RB_Gripper = New System.Windows.Forms.RadioButton
        Me.RB_Default = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RB_Spot = New System.Windows.Forms.RadioButton
        Me.RB_Arc = New System.Windows.Forms.RadioButton
        Me.RB_Glue = New System.Windows.Forms.RadioButton
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.AccelerationTrackBar = New System.Windows.Forms.TrackBar
        Me.GroupBox1.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        CType(Me.AccelerationTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelAcceleration
        '
        Me.LabelAcceleration.Location = New System.Drawing.Point(24, 16)
        Me.LabelAcceleration.Name = "LabelAcceleration"
        Me.LabelAcceleration.Size = New System.Drawing.Size(168, 23)
        Me.LabelAcceleration.TabIndex = 9
        Me.LabelAcceleration.Text = "Aktuelle ACC:"
        Me.LabelAcceleration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNewAcceleration
        '
        Me.LabelNewAcceleration.Location = New System.Drawing.Point(24, 88)
        Me.LabelNewAcceleration.Name = "LabelNewAcceleration"
        Me.LabelNewAcceleration.Size = New System.Drawing.Size(168, 16)
        Me.LabelNewAcceleration.TabIndex = 8
        Me.LabelNewAcceleration.Text = "Neue ACC:"
        Me.LabelNewAcceleration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RB_Gripper
        '
        Me.RB_Gripper.Location = New System.Drawing.Point(10, 80)
        Me.RB_Gripper.Name = "RB_Gripper"
        Me.RB_Gripper.Size = New System.Drawing.Size(150, 20)
        Me.RB_Gripper.TabIndex = 5
        Me.RB_Gripper.Text = "Greifer"
        '
        'RB_Default
        '
        Me.RB_Default.Location = New System.Drawing.Point(10, 100)
        Me.RB_Default.Name = "RB_Default"
        Me.RB_Default.Size = New System.Drawing.Size(150, 20)
        Me.RB_Default.TabIndex = 6
        Me.RB_Default.Text = "Standard"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB_Default, Me.RB_Gripper, Me.RB_Spot, Me.RB_Arc, Me.RB_Glue})
        Me.GroupBox1.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(190, 136)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Applikation"
        '
        'RB_Spot
        '
        Me.RB_Spot.Location = New System.Drawing.Point(10, 60)
        Me.RB_Spot.Name = "RB_Spot"
        Me.RB_Spot.Size = New System.Drawing.Size(150, 20)
        Me.RB_Spot.TabIndex = 4
        Me.RB_Spot.Text = "Punktschweißen"
        '
        'RB_Arc
        '
        Me.RB_Arc.Location = New System.Drawing.Point(10, 40)
        Me.RB_Arc.Name = "RB_Arc"
        Me.RB_Arc.Size = New System.Drawing.Size(150, 20)
        Me.RB_Arc.TabIndex = 3
        Me.RB_Arc.Text = "Schutzgas"
        '
        'RB_Glue
        '
        Me.RB_Glue.Location = New System.Drawing.Point(10, 20)
        Me.RB_Glue.Name = "RB_Glue"
        Me.RB_Glue.Size = New System.Drawing.Size(150, 20)
        Me.RB_Glue.TabIndex = 2
        Me.RB_Glue.Text = "Kleben"
        '
        'MainPanel
        '
        Me.MainPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelNewAcceleration, Me.GroupBox1, Me.LabelAcceleration, Me.AccelerationTrackBar})
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(224, 312)
        Me.MainPanel.TabIndex = 0
        Me.MainPanel.TabStop = True
        '
        'AccelerationTrackBar
        '
        Me.AccelerationTrackBar.AccessibleDescription = ""
        Me.AccelerationTrackBar.Location = New System.Drawing.Point(16, 40)
        Me.AccelerationTrackBar.Name = "AccelerationTrackBar"
        Me.AccelerationTrackBar.Size = New System.Drawing.Size(168, 50)
        Me.AccelerationTrackBar.TabIndex = 1
        '
        'ImprovedMotionParameterCtrl
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MainPanel})
        Me.Name = "ImprovedMotionParameterCtrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.MainPanel.ResumeLayout(False)
        CType(Me.AccelerationTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
