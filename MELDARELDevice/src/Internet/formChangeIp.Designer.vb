Namespace Global.MELDAREL.Internet

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class formChangeIp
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

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lblMacTitle = New System.Windows.Forms.Label()
            Me.lblMac = New System.Windows.Forms.Label()
            Me.lblIpTitle = New System.Windows.Forms.Label()
            Me.lblIp = New System.Windows.Forms.Label()
            Me.lblNewIpTitle = New System.Windows.Forms.Label()
            Me.txtNewIp = New System.Windows.Forms.TextBox()
            Me.btnConfirm = New System.Windows.Forms.Button()
            Me.lblStatus = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            '
            'lblMacTitle
            '
            Me.lblMacTitle.AutoSize = True
            Me.lblMacTitle.Location = New System.Drawing.Point(12, 15)
            Me.lblMacTitle.Name = "lblMacTitle"
            Me.lblMacTitle.Text = "MAC:"
            '
            'lblMac
            '
            Me.lblMac.AutoSize = True
            Me.lblMac.Location = New System.Drawing.Point(100, 15)
            Me.lblMac.Name = "lblMac"
            '
            'lblIpTitle
            '
            Me.lblIpTitle.AutoSize = True
            Me.lblIpTitle.Location = New System.Drawing.Point(12, 40)
            Me.lblIpTitle.Name = "lblIpTitle"
            Me.lblIpTitle.Text = "Current IP:"
            '
            'lblIp
            '
            Me.lblIp.AutoSize = True
            Me.lblIp.Location = New System.Drawing.Point(100, 40)
            Me.lblIp.Name = "lblIp"
            '
            'lblNewIpTitle
            '
            Me.lblNewIpTitle.AutoSize = True
            Me.lblNewIpTitle.Location = New System.Drawing.Point(12, 68)
            Me.lblNewIpTitle.Name = "lblNewIpTitle"
            Me.lblNewIpTitle.Text = "New IP:"
            '
            'txtNewIp
            '
            Me.txtNewIp.Location = New System.Drawing.Point(100, 65)
            Me.txtNewIp.Name = "txtNewIp"
            Me.txtNewIp.Size = New System.Drawing.Size(120, 20)
            Me.txtNewIp.TabIndex = 0
            '
            'btnConfirm
            '
            Me.btnConfirm.Location = New System.Drawing.Point(230, 63)
            Me.btnConfirm.Name = "btnConfirm"
            Me.btnConfirm.Size = New System.Drawing.Size(80, 24)
            Me.btnConfirm.TabIndex = 1
            Me.btnConfirm.Text = "Change"
            Me.btnConfirm.UseVisualStyleBackColor = True
            '
            'lblStatus
            '
            Me.lblStatus.AutoSize = True
            Me.lblStatus.Location = New System.Drawing.Point(12, 98)
            Me.lblStatus.Name = "lblStatus"
            '
            'formChangeIp
            '
            Me.AcceptButton = Me.btnConfirm
            Me.ClientSize = New System.Drawing.Size(322, 124)
            Me.Controls.Add(Me.lblMacTitle)
            Me.Controls.Add(Me.lblMac)
            Me.Controls.Add(Me.lblIpTitle)
            Me.Controls.Add(Me.lblIp)
            Me.Controls.Add(Me.lblNewIpTitle)
            Me.Controls.Add(Me.txtNewIp)
            Me.Controls.Add(Me.btnConfirm)
            Me.Controls.Add(Me.lblStatus)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "formChangeIp"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Change IP"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents lblMacTitle As System.Windows.Forms.Label
        Friend WithEvents lblMac As System.Windows.Forms.Label
        Friend WithEvents lblIpTitle As System.Windows.Forms.Label
        Friend WithEvents lblIp As System.Windows.Forms.Label
        Friend WithEvents lblNewIpTitle As System.Windows.Forms.Label
        Friend WithEvents txtNewIp As System.Windows.Forms.TextBox
        Friend WithEvents btnConfirm As System.Windows.Forms.Button
        Friend WithEvents lblStatus As System.Windows.Forms.Label

    End Class

End Namespace
