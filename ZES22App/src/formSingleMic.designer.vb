<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSingleMic
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formSingleMic))
        Dim Label3 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Me.labelAddr = New System.Windows.Forms.Label()
        Me.labelModel = New System.Windows.Forms.Label()
        Me.labelFwVer = New System.Windows.Forms.Label()
        Me.labelUID = New System.Windows.Forms.Label()
        Me.labelWORDREQ = New System.Windows.Forms.Label()
        Me.labelWORD = New System.Windows.Forms.Label()
        Me.labelFAULT = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelRequestInfo = New System.Windows.Forms.Panel()
        Me.labelRequestInfo = New System.Windows.Forms.Label()
        Me.btnDENY = New System.Windows.Forms.Button()
        Me.btnACCEPT = New System.Windows.Forms.Button()
        Me.PanelZones = New System.Windows.Forms.Panel()
        Me.listBoxZones = New System.Windows.Forms.ListBox()
        Label3 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.PanelRequestInfo.SuspendLayout()
        Me.PanelZones.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Label6, "Label6")
        Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Label7, "Label7")
        Label7.Name = "Label7"
        '
        'Label1
        '
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        '
        'labelAddr
        '
        resources.ApplyResources(Me.labelAddr, "labelAddr")
        Me.labelAddr.Name = "labelAddr"
        '
        'labelModel
        '
        resources.ApplyResources(Me.labelModel, "labelModel")
        Me.labelModel.Name = "labelModel"
        '
        'labelFwVer
        '
        resources.ApplyResources(Me.labelFwVer, "labelFwVer")
        Me.labelFwVer.Name = "labelFwVer"
        '
        'labelUID
        '
        resources.ApplyResources(Me.labelUID, "labelUID")
        Me.labelUID.Name = "labelUID"
        '
        'labelWORDREQ
        '
        Me.labelWORDREQ.BackColor = System.Drawing.Color.LightCyan
        Me.labelWORDREQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelWORDREQ.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.labelWORDREQ, "labelWORDREQ")
        Me.labelWORDREQ.Name = "labelWORDREQ"
        '
        'labelWORD
        '
        Me.labelWORD.BackColor = System.Drawing.Color.LightGreen
        Me.labelWORD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelWORD.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.labelWORD, "labelWORD")
        Me.labelWORD.Name = "labelWORD"
        '
        'labelFAULT
        '
        Me.labelFAULT.BackColor = System.Drawing.Color.Khaki
        Me.labelFAULT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelFAULT.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.labelFAULT, "labelFAULT")
        Me.labelFAULT.Name = "labelFAULT"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PanelRequestInfo)
        Me.Panel1.Controls.Add(Me.PanelZones)
        Me.Panel1.Controls.Add(Label7)
        Me.Panel1.Controls.Add(Label3)
        Me.Panel1.Controls.Add(Label6)
        Me.Panel1.Controls.Add(Me.labelFAULT)
        Me.Panel1.Controls.Add(Me.labelWORD)
        Me.Panel1.Controls.Add(Me.labelWORDREQ)
        Me.Panel1.Controls.Add(Me.labelUID)
        Me.Panel1.Controls.Add(Me.labelFwVer)
        Me.Panel1.Controls.Add(Me.labelModel)
        Me.Panel1.Controls.Add(Me.labelAddr)
        Me.Panel1.Controls.Add(Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Name = "Panel1"
        '
        'PanelRequestInfo
        '
        Me.PanelRequestInfo.BackColor = System.Drawing.Color.LightGray
        Me.PanelRequestInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRequestInfo.Controls.Add(Me.labelRequestInfo)
        Me.PanelRequestInfo.Controls.Add(Me.btnDENY)
        Me.PanelRequestInfo.Controls.Add(Me.btnACCEPT)
        resources.ApplyResources(Me.PanelRequestInfo, "PanelRequestInfo")
        Me.PanelRequestInfo.Name = "PanelRequestInfo"
        '
        'labelRequestInfo
        '
        resources.ApplyResources(Me.labelRequestInfo, "labelRequestInfo")
        Me.labelRequestInfo.Name = "labelRequestInfo"
        '
        'btnDENY
        '
        Me.btnDENY.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.btnDENY, "btnDENY")
        Me.btnDENY.Name = "btnDENY"
        Me.btnDENY.UseVisualStyleBackColor = True
        '
        'btnACCEPT
        '
        Me.btnACCEPT.ForeColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.btnACCEPT, "btnACCEPT")
        Me.btnACCEPT.Name = "btnACCEPT"
        Me.btnACCEPT.UseVisualStyleBackColor = True
        '
        'PanelZones
        '
        Me.PanelZones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelZones.Controls.Add(Me.listBoxZones)
        resources.ApplyResources(Me.PanelZones, "PanelZones")
        Me.PanelZones.Name = "PanelZones"
        '
        'listBoxZones
        '
        Me.listBoxZones.BackColor = System.Drawing.SystemColors.Control
        Me.listBoxZones.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.listBoxZones, "listBoxZones")
        Me.listBoxZones.ForeColor = System.Drawing.Color.Black
        Me.listBoxZones.Name = "listBoxZones"
        Me.listBoxZones.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.listBoxZones.TabStop = False
        Me.listBoxZones.UseTabStops = False
        '
        'formSingleMic
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "formSingleMic"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelRequestInfo.ResumeLayout(False)
        Me.PanelZones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelAddr As System.Windows.Forms.Label
    Friend WithEvents labelModel As System.Windows.Forms.Label
    Friend WithEvents labelFwVer As System.Windows.Forms.Label
    Friend WithEvents labelUID As System.Windows.Forms.Label
    Friend WithEvents labelWORDREQ As System.Windows.Forms.Label
    Friend WithEvents labelWORD As System.Windows.Forms.Label
    Friend WithEvents labelFAULT As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnDENY As System.Windows.Forms.Button
    Friend WithEvents btnACCEPT As System.Windows.Forms.Button
    Friend WithEvents listBoxZones As System.Windows.Forms.ListBox
    Friend WithEvents PanelZones As System.Windows.Forms.Panel
    Friend WithEvents PanelRequestInfo As System.Windows.Forms.Panel
    Friend WithEvents labelRequestInfo As System.Windows.Forms.Label

End Class
