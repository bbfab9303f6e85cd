<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.EmployeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Formry_zhuceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormtzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormrenyuanzuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormbanciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormbancizuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormtimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormriqizuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShiftstableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormruleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormsettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormpaibanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormbanshuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormzhuceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormryToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FormbanciToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FormtimeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FormruleToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FormpaibanToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmployeeToolStripMenuItem, Me.ShiftToolStripMenuItem, Me.DateToolStripMenuItem, Me.ShiftstableToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormryToolStripButton, Me.FormbanciToolStripButton, Me.FormtimeToolStripButton, Me.FormruleToolStripButton, Me.FormpaibanToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'FormryToolStripMenuItem
        '
        Me.FormryToolStripMenuItem.Name = "FormryToolStripMenuItem"
        Me.FormryToolStripMenuItem.Text = "Employee setting"
        '
        'Formry_zhuceToolStripMenuItem
        '
        Me.Formry_zhuceToolStripMenuItem.Name = "Formry_zhuceToolStripMenuItem"
        Me.Formry_zhuceToolStripMenuItem.Text = "Reduce employee number"
        '
        'FormtzToolStripMenuItem
        '
        Me.FormtzToolStripMenuItem.Name = "FormtzToolStripMenuItem"
        Me.FormtzToolStripMenuItem.Text = "Taizhan setting"
        '
        'FormrenyuanzuToolStripMenuItem
        '
        Me.FormrenyuanzuToolStripMenuItem.Name = "FormrenyuanzuToolStripMenuItem"
        Me.FormrenyuanzuToolStripMenuItem.Text = "Employee collection"
        '
        'EmployeeToolStripMenuItem
        '
        Me.EmployeeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormryToolStripMenuItem, Me.Formry_zhuceToolStripMenuItem, Me.FormtzToolStripMenuItem, Me.FormrenyuanzuToolStripMenuItem})
        Me.EmployeeToolStripMenuItem.Name = "EmployeeToolStripMenuItem"
        Me.EmployeeToolStripMenuItem.Text = "Employee"
        '
        'FormbanciToolStripMenuItem
        '
        Me.FormbanciToolStripMenuItem.Name = "FormbanciToolStripMenuItem"
        Me.FormbanciToolStripMenuItem.Text = "Shift setting"
        '
        'FormbancizuToolStripMenuItem
        '
        Me.FormbancizuToolStripMenuItem.Name = "FormbancizuToolStripMenuItem"
        Me.FormbancizuToolStripMenuItem.Text = "Shift collection"
        '
        'ShiftToolStripMenuItem
        '
        Me.ShiftToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormbanciToolStripMenuItem, Me.FormbancizuToolStripMenuItem})
        Me.ShiftToolStripMenuItem.Name = "ShiftToolStripMenuItem"
        Me.ShiftToolStripMenuItem.Text = "Shift"
        '
        'FormtimeToolStripMenuItem
        '
        Me.FormtimeToolStripMenuItem.Name = "FormtimeToolStripMenuItem"
        Me.FormtimeToolStripMenuItem.Text = "Date setting"
        '
        'FormriqizuToolStripMenuItem
        '
        Me.FormriqizuToolStripMenuItem.Name = "FormriqizuToolStripMenuItem"
        Me.FormriqizuToolStripMenuItem.Text = "Date collection"
        '
        'DateToolStripMenuItem
        '
        Me.DateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormtimeToolStripMenuItem, Me.FormriqizuToolStripMenuItem})
        Me.DateToolStripMenuItem.Name = "DateToolStripMenuItem"
        Me.DateToolStripMenuItem.Text = "Date"
        '
        'FormruleToolStripMenuItem
        '
        Me.FormruleToolStripMenuItem.Name = "FormruleToolStripMenuItem"
        Me.FormruleToolStripMenuItem.Text = "Special demand setting"
        '
        'FormsettingsToolStripMenuItem
        '
        Me.FormsettingsToolStripMenuItem.Name = "FormsettingsToolStripMenuItem"
        Me.FormsettingsToolStripMenuItem.Text = "Options"
        '
        'FormpaibanToolStripMenuItem
        '
        Me.FormpaibanToolStripMenuItem.Name = "FormpaibanToolStripMenuItem"
        Me.FormpaibanToolStripMenuItem.Text = "Creat shifts_table"
        '
        'FormbanshuToolStripMenuItem
        '
        Me.FormbanshuToolStripMenuItem.Name = "FormbanshuToolStripMenuItem"
        Me.FormbanshuToolStripMenuItem.Text = "Shift counting"
        '
        'ShiftstableToolStripMenuItem
        '
        Me.ShiftstableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormruleToolStripMenuItem, Me.FormsettingsToolStripMenuItem, Me.FormpaibanToolStripMenuItem, Me.FormbanshuToolStripMenuItem})
        Me.ShiftstableToolStripMenuItem.Name = "ShiftstableToolStripMenuItem"
        Me.ShiftstableToolStripMenuItem.Text = "Shifts_table"
        '
        'FormzhuceToolStripMenuItem
        '
        Me.FormzhuceToolStripMenuItem.Name = "FormzhuceToolStripMenuItem"
        Me.FormzhuceToolStripMenuItem.Text = "Register"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormzhuceToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'FormryToolStripButton
        '
        Me.FormryToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormryToolStripButton.Name = "FormryToolStripButton"
        Me.FormryToolStripButton.Text = "Employee setting"
        '
        'FormbanciToolStripButton
        '
        Me.FormbanciToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormbanciToolStripButton.Name = "FormbanciToolStripButton"
        Me.FormbanciToolStripButton.Text = "Shift setting"
        '
        'FormtimeToolStripButton
        '
        Me.FormtimeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormtimeToolStripButton.Name = "FormtimeToolStripButton"
        Me.FormtimeToolStripButton.Text = "Date setting"
        '
        'FormruleToolStripButton
        '
        Me.FormruleToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormruleToolStripButton.Name = "FormruleToolStripButton"
        Me.FormruleToolStripButton.Text = "Special demand setting"
        '
        'FormpaibanToolStripButton
        '
        Me.FormpaibanToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FormpaibanToolStripButton.Name = "FormpaibanToolStripButton"
        Me.FormpaibanToolStripButton.Text = "Creat shifts_table"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "auto_shifts_table"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents EmployeeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Formry_zhuceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormtzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormrenyuanzuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShiftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormbanciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormbancizuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormtimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormriqizuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShiftstableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormruleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormsettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormpaibanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormbanshuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormzhuceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormryToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FormbanciToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FormtimeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FormruleToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FormpaibanToolStripButton As System.Windows.Forms.ToolStripButton
End Class
