Namespace Global.MELDAREL.Internet

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class formMELDARELDiscover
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
            Me.lblAddress = New System.Windows.Forms.Label()
            Me.txtAddress = New System.Windows.Forms.TextBox()
            Me.lblPort = New System.Windows.Forms.Label()
            Me.txtPort = New System.Windows.Forms.TextBox()
            Me.btnSearch = New System.Windows.Forms.Button()
            Me.lvUnits = New System.Windows.Forms.ListView()
            Me.colIp = New System.Windows.Forms.ColumnHeader()
            Me.colMac = New System.Windows.Forms.ColumnHeader()
            Me.colVersion = New System.Windows.Forms.ColumnHeader()
            Me.lblStatus = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            '
            'lblAddress
            '
            Me.lblAddress.AutoSize = True
            Me.lblAddress.Location = New System.Drawing.Point(12, 15)
            Me.lblAddress.Name = "lblAddress"
            Me.lblAddress.Text = "Address:"
            '
            'txtAddress
            '
            Me.txtAddress.Location = New System.Drawing.Point(80, 12)
            Me.txtAddress.Name = "txtAddress"
            Me.txtAddress.Size = New System.Drawing.Size(120, 20)
            Me.txtAddress.TabIndex = 0
            Me.txtAddress.Text = "255.255.255.255"
            '
            'lblPort
            '
            Me.lblPort.AutoSize = True
            Me.lblPort.Location = New System.Drawing.Point(210, 15)
            Me.lblPort.Name = "lblPort"
            Me.lblPort.Text = "Port:"
            Me.lblPort.Visible = False
            '
            'txtPort
            '
            Me.txtPort.Location = New System.Drawing.Point(260, 12)
            Me.txtPort.Name = "txtPort"
            Me.txtPort.Size = New System.Drawing.Size(60, 20)
            Me.txtPort.TabIndex = 1
            Me.txtPort.Text = "60000"
            Me.txtPort.Visible = False
            '
            'btnSearch
            '
            Me.btnSearch.Location = New System.Drawing.Point(340, 10)
            Me.btnSearch.Name = "btnSearch"
            Me.btnSearch.Size = New System.Drawing.Size(92, 24)
            Me.btnSearch.TabIndex = 2
            Me.btnSearch.Text = "Search"
            Me.btnSearch.UseVisualStyleBackColor = True
            '
            'lvUnits
            '
            Me.lvUnits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIp, Me.colMac, Me.colVersion})
            Me.lvUnits.FullRowSelect = True
            Me.lvUnits.Location = New System.Drawing.Point(12, 44)
            Me.lvUnits.Name = "lvUnits"
            Me.lvUnits.Size = New System.Drawing.Size(420, 180)
            Me.lvUnits.TabIndex = 3
            Me.lvUnits.View = System.Windows.Forms.View.Details
            '
            'colIp
            '
            Me.colIp.Text = "IP"
            Me.colIp.Width = 130
            '
            'colMac
            '
            Me.colMac.Text = "MAC"
            Me.colMac.Width = 150
            '
            'colVersion
            '
            Me.colVersion.Text = "Version"
            Me.colVersion.Width = 80
            '
            'lblStatus
            '
            Me.lblStatus.AutoSize = True
            Me.lblStatus.Location = New System.Drawing.Point(12, 232)
            Me.lblStatus.Name = "lblStatus"
            '
            'formMELDARELDiscover
            '
            Me.AcceptButton = Me.btnSearch
            Me.ClientSize = New System.Drawing.Size(444, 256)
            Me.Controls.Add(Me.lblAddress)
            Me.Controls.Add(Me.txtAddress)
            Me.Controls.Add(Me.lblPort)
            Me.Controls.Add(Me.txtPort)
            Me.Controls.Add(Me.btnSearch)
            Me.Controls.Add(Me.lvUnits)
            Me.Controls.Add(Me.lblStatus)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "formMELDARELDiscover"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents lblAddress As System.Windows.Forms.Label
        Friend WithEvents txtAddress As System.Windows.Forms.TextBox
        Friend WithEvents lblPort As System.Windows.Forms.Label
        Friend WithEvents txtPort As System.Windows.Forms.TextBox
        Friend WithEvents btnSearch As System.Windows.Forms.Button
        Friend WithEvents lvUnits As System.Windows.Forms.ListView
        Friend WithEvents colIp As System.Windows.Forms.ColumnHeader
        Friend WithEvents colMac As System.Windows.Forms.ColumnHeader
        Friend WithEvents colVersion As System.Windows.Forms.ColumnHeader
        Friend WithEvents lblStatus As System.Windows.Forms.Label

    End Class

End Namespace
