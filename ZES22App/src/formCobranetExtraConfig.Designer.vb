<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCobranetExtraConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpConductor = New System.Windows.Forms.GroupBox()
        Me.lblPriorityState = New System.Windows.Forms.Label()
        Me.nudConductorPriority = New System.Windows.Forms.NumericUpDown()
        Me.lblConductor = New System.Windows.Forms.Label()
        Me.lblHdrCh = New System.Windows.Forms.Label()
        Me.lblHdrIn = New System.Windows.Forms.Label()
        Me.lblHdrOut = New System.Windows.Forms.Label()
        Me.lblHdrInVum = New System.Windows.Forms.Label()
        Me.lblHdrOutVum = New System.Windows.Forms.Label()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.grpConductor.SuspendLayout()
        CType(Me.nudConductorPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpConductor
        '
        Me.grpConductor.Controls.Add(Me.lblPriorityState)
        Me.grpConductor.Controls.Add(Me.nudConductorPriority)
        Me.grpConductor.Controls.Add(Me.lblConductor)
        Me.grpConductor.Location = New System.Drawing.Point(10, 6)
        Me.grpConductor.Name = "grpConductor"
        Me.grpConductor.Size = New System.Drawing.Size(640, 46)
        Me.grpConductor.TabIndex = 0
        Me.grpConductor.TabStop = False
        Me.grpConductor.Text = "CobraNet"
        '
        'lblConductor
        '
        Me.lblConductor.Location = New System.Drawing.Point(8, 19)
        Me.lblConductor.Name = "lblConductor"
        Me.lblConductor.Size = New System.Drawing.Size(140, 18)
        Me.lblConductor.TabIndex = 0
        Me.lblConductor.Text = "Conductor priority:"
        '
        'nudConductorPriority
        '
        Me.nudConductorPriority.Location = New System.Drawing.Point(150, 17)
        Me.nudConductorPriority.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudConductorPriority.Name = "nudConductorPriority"
        Me.nudConductorPriority.Size = New System.Drawing.Size(60, 20)
        Me.nudConductorPriority.TabIndex = 1
        '
        'lblPriorityState
        '
        Me.lblPriorityState.ForeColor = System.Drawing.Color.DarkRed
        Me.lblPriorityState.Location = New System.Drawing.Point(220, 19)
        Me.lblPriorityState.Name = "lblPriorityState"
        Me.lblPriorityState.Size = New System.Drawing.Size(410, 18)
        Me.lblPriorityState.TabIndex = 2
        '
        'lblHdrCh
        '
        Me.lblHdrCh.Location = New System.Drawing.Point(10, 60)
        Me.lblHdrCh.Name = "lblHdrCh"
        Me.lblHdrCh.Size = New System.Drawing.Size(50, 28)
        Me.lblHdrCh.TabIndex = 1
        Me.lblHdrCh.Text = "Channel"
        '
        'lblHdrIn
        '
        Me.lblHdrIn.Location = New System.Drawing.Point(60, 60)
        Me.lblHdrIn.Name = "lblHdrIn"
        Me.lblHdrIn.Size = New System.Drawing.Size(74, 28)
        Me.lblHdrIn.TabIndex = 2
        Me.lblHdrIn.Text = "Input volume (dB)"
        '
        'lblHdrOut
        '
        Me.lblHdrOut.Location = New System.Drawing.Point(150, 60)
        Me.lblHdrOut.Name = "lblHdrOut"
        Me.lblHdrOut.Size = New System.Drawing.Size(74, 28)
        Me.lblHdrOut.TabIndex = 3
        Me.lblHdrOut.Text = "Output volume (dB)"
        '
        'lblHdrInVum
        '
        Me.lblHdrInVum.Location = New System.Drawing.Point(240, 60)
        Me.lblHdrInVum.Name = "lblHdrInVum"
        Me.lblHdrInVum.Size = New System.Drawing.Size(220, 28)
        Me.lblHdrInVum.TabIndex = 4
        Me.lblHdrInVum.Text = "Input peak / RMS (dB)"
        '
        'lblHdrOutVum
        '
        Me.lblHdrOutVum.Location = New System.Drawing.Point(470, 60)
        Me.lblHdrOutVum.Name = "lblHdrOutVum"
        Me.lblHdrOutVum.Size = New System.Drawing.Size(220, 28)
        Me.lblHdrOutVum.TabIndex = 5
        Me.lblHdrOutVum.Text = "Output peak / RMS (dB)"
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 500
        '
        'formCobranetExtraConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(710, 490)
        Me.Controls.Add(Me.lblHdrOutVum)
        Me.Controls.Add(Me.lblHdrInVum)
        Me.Controls.Add(Me.lblHdrOut)
        Me.Controls.Add(Me.lblHdrIn)
        Me.Controls.Add(Me.lblHdrCh)
        Me.Controls.Add(Me.grpConductor)
        Me.Name = "formCobranetExtraConfig"
        Me.ShowIcon = False
        Me.Text = "CobraNet"
        Me.grpConductor.ResumeLayout(False)
        CType(Me.nudConductorPriority, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpConductor As GroupBox
    Friend WithEvents lblConductor As Label
    Friend WithEvents nudConductorPriority As NumericUpDown
    Friend WithEvents lblPriorityState As Label
    Friend WithEvents lblHdrCh As Label
    Friend WithEvents lblHdrIn As Label
    Friend WithEvents lblHdrOut As Label
    Friend WithEvents lblHdrInVum As Label
    Friend WithEvents lblHdrOutVum As Label
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
End Class
