<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formLangSelector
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
        Me.btnEsp = New System.Windows.Forms.Button()
        Me.btnEng = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnEsp
        '
        Me.btnEsp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEsp.Location = New System.Drawing.Point(56, 36)
        Me.btnEsp.Name = "btnEsp"
        Me.btnEsp.Size = New System.Drawing.Size(248, 29)
        Me.btnEsp.TabIndex = 0
        Me.btnEsp.Text = "Mi idioma es ESPAÑOL"
        Me.btnEsp.UseVisualStyleBackColor = True
        '
        'btnEng
        '
        Me.btnEng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEng.Location = New System.Drawing.Point(56, 81)
        Me.btnEng.Name = "btnEng"
        Me.btnEng.Size = New System.Drawing.Size(248, 29)
        Me.btnEng.TabIndex = 1
        Me.btnEng.Text = "My language is ENGLISH"
        Me.btnEng.UseVisualStyleBackColor = True
        '
        'formLangSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(360, 146)
        Me.Controls.Add(Me.btnEng)
        Me.Controls.Add(Me.btnEsp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "formLangSelector"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selección de Idioma / Language Selection"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEsp As Button
    Friend WithEvents btnEng As Button
End Class
