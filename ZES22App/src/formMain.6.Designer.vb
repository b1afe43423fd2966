Partial Class formMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbEntrada1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPageCobranet As System.Windows.Forms.TabPage
    Friend WithEvents LabelNoDisponible As System.Windows.Forms.Label
    Friend WithEvents btnChangeIp As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSerialPort As System.Windows.Forms.GroupBox
    Friend WithEvents dgCobranetAdvInputs As System.Windows.Forms.DataGridView
    Friend WithEvents dgCobranetAdvOutputs As System.Windows.Forms.DataGridView
    Friend WithEvents panelMatrixSimple As System.Windows.Forms.Panel
    Friend WithEvents panelMatrixAdvanced As System.Windows.Forms.Panel
    Friend WithEvents cbMatrixAdvOut12 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut11 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut10 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut9 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut7 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut6 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut5 As System.Windows.Forms.CheckBox
    Friend WithEvents labelMatrixAdvIn9 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn10 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn11 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn12 As System.Windows.Forms.Label
    Friend WithEvents rbMatrixAdvIn9 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn12 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn10 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn11 As System.Windows.Forms.RadioButton
    Friend WithEvents labelMatrixAdvIn5 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn6 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn7 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn8 As System.Windows.Forms.Label
    Friend WithEvents rbMatrixAdvIn5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn7 As System.Windows.Forms.RadioButton
    Friend WithEvents cbMatrixAdvOut4 As System.Windows.Forms.CheckBox
    Friend WithEvents labelMatrixAdvIn1 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn2 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn3 As System.Windows.Forms.Label
    Friend WithEvents labelMatrixAdvIn4 As System.Windows.Forms.Label
    Friend WithEvents cbMatrixAdvOut3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbMatrixAdvOut1 As System.Windows.Forms.CheckBox
    Friend WithEvents rbMatrixAdvIn1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMatrixAdvIn3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbOutputSlot4 As System.Windows.Forms.RadioButton

End Class
