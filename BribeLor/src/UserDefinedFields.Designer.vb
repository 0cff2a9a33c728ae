<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDefinedFields
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.btnGenerateCombinations = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.ListBox5 = New System.Windows.Forms.ListBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.ListBox6 = New System.Windows.Forms.ListBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.ListBox7 = New System.Windows.Forms.ListBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.ListBox8 = New System.Windows.Forms.ListBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.ListBox9 = New System.Windows.Forms.ListBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ListBox10 = New System.Windows.Forms.ListBox()
        Me.ListBoxCombinations = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnAddInventory = New System.Windows.Forms.Button()
        Me.cmbLists = New System.Windows.Forms.ComboBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(98, 7)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(148, 21)
        Me.txtText.TabIndex = 69
        '
        'lblProductCode
        '
        Me.lblProductCode.Location = New System.Drawing.Point(12, 10)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(80, 17)
        Me.lblProductCode.TabIndex = 70
        Me.lblProductCode.Text = "Text to add:"
        '
        'btnGenerateCombinations
        '
        Me.btnGenerateCombinations.Location = New System.Drawing.Point(81, 301)
        Me.btnGenerateCombinations.Name = "btnGenerateCombinations"
        Me.btnGenerateCombinations.Size = New System.Drawing.Size(210, 33)
        Me.btnGenerateCombinations.TabIndex = 132
        Me.btnGenerateCombinations.Text = "Generate item combinations"
        Me.btnGenerateCombinations.UseVisualStyleBackColor = True
        Me.btnGenerateCombinations.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"ListBox1"})
        Me.ListBox1.Location = New System.Drawing.Point(12, 63)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox1.Size = New System.Drawing.Size(120, 95)
        Me.ListBox1.TabIndex = 133
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 36)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 21)
        Me.TextBox1.TabIndex = 134
        Me.TextBox1.Text = "<Attribute Title>"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(138, 36)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(120, 21)
        Me.TextBox2.TabIndex = 136
        Me.TextBox2.Text = "<Attribute Title>"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Items.AddRange(New Object() {"ListBox2"})
        Me.ListBox2.Location = New System.Drawing.Point(138, 63)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(120, 95)
        Me.ListBox2.TabIndex = 135
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(264, 36)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 21)
        Me.TextBox3.TabIndex = 138
        Me.TextBox3.Text = "<Attribute Title>"
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Items.AddRange(New Object() {"ListBox3"})
        Me.ListBox3.Location = New System.Drawing.Point(264, 63)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox3.Size = New System.Drawing.Size(120, 95)
        Me.ListBox3.TabIndex = 137
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(390, 36)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(120, 21)
        Me.TextBox4.TabIndex = 140
        Me.TextBox4.Text = "<Attribute Title>"
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Items.AddRange(New Object() {"ListBox4"})
        Me.ListBox4.Location = New System.Drawing.Point(390, 63)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox4.Size = New System.Drawing.Size(120, 95)
        Me.ListBox4.TabIndex = 139
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(516, 36)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(120, 21)
        Me.TextBox5.TabIndex = 142
        Me.TextBox5.Text = "<Attribute Title>"
        '
        'ListBox5
        '
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.Items.AddRange(New Object() {"ListBox5"})
        Me.ListBox5.Location = New System.Drawing.Point(516, 63)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox5.Size = New System.Drawing.Size(120, 95)
        Me.ListBox5.TabIndex = 141
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(12, 173)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(120, 21)
        Me.TextBox6.TabIndex = 152
        Me.TextBox6.Text = "<Attribute Title>"
        '
        'ListBox6
        '
        Me.ListBox6.FormattingEnabled = True
        Me.ListBox6.Items.AddRange(New Object() {"ListBox6"})
        Me.ListBox6.Location = New System.Drawing.Point(12, 200)
        Me.ListBox6.Name = "ListBox6"
        Me.ListBox6.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox6.Size = New System.Drawing.Size(120, 95)
        Me.ListBox6.TabIndex = 151
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(138, 173)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(120, 21)
        Me.TextBox7.TabIndex = 150
        Me.TextBox7.Text = "<Attribute Title>"
        '
        'ListBox7
        '
        Me.ListBox7.FormattingEnabled = True
        Me.ListBox7.Items.AddRange(New Object() {"ListBox7"})
        Me.ListBox7.Location = New System.Drawing.Point(138, 200)
        Me.ListBox7.Name = "ListBox7"
        Me.ListBox7.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox7.Size = New System.Drawing.Size(120, 95)
        Me.ListBox7.TabIndex = 149
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(264, 173)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(120, 21)
        Me.TextBox8.TabIndex = 148
        Me.TextBox8.Text = "<Attribute Title>"
        '
        'ListBox8
        '
        Me.ListBox8.FormattingEnabled = True
        Me.ListBox8.Items.AddRange(New Object() {"ListBox8"})
        Me.ListBox8.Location = New System.Drawing.Point(264, 200)
        Me.ListBox8.Name = "ListBox8"
        Me.ListBox8.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox8.Size = New System.Drawing.Size(120, 95)
        Me.ListBox8.TabIndex = 147
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(390, 173)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(120, 21)
        Me.TextBox9.TabIndex = 146
        Me.TextBox9.Text = "<Attribute Title>"
        '
        'ListBox9
        '
        Me.ListBox9.FormattingEnabled = True
        Me.ListBox9.Items.AddRange(New Object() {"ListBox9"})
        Me.ListBox9.Location = New System.Drawing.Point(390, 200)
        Me.ListBox9.Name = "ListBox9"
        Me.ListBox9.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox9.Size = New System.Drawing.Size(120, 95)
        Me.ListBox9.TabIndex = 145
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(516, 173)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(120, 21)
        Me.TextBox10.TabIndex = 144
        Me.TextBox10.Text = "<Attribute Title>"
        '
        'ListBox10
        '
        Me.ListBox10.FormattingEnabled = True
        Me.ListBox10.Items.AddRange(New Object() {"ListBox10"})
        Me.ListBox10.Location = New System.Drawing.Point(516, 200)
        Me.ListBox10.Name = "ListBox10"
        Me.ListBox10.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox10.Size = New System.Drawing.Size(120, 95)
        Me.ListBox10.TabIndex = 143
        '
        'ListBoxCombinations
        '
        Me.ListBoxCombinations.FormattingEnabled = True
        Me.ListBoxCombinations.Location = New System.Drawing.Point(15, 301)
        Me.ListBoxCombinations.Name = "ListBoxCombinations"
        Me.ListBoxCombinations.Size = New System.Drawing.Size(20, 17)
        Me.ListBoxCombinations.TabIndex = 153
        Me.ListBoxCombinations.Visible = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(390, 7)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(66, 23)
        Me.btnAdd.TabIndex = 154
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnAddInventory
        '
        Me.btnAddInventory.Location = New System.Drawing.Point(516, 301)
        Me.btnAddInventory.Name = "btnAddInventory"
        Me.btnAddInventory.Size = New System.Drawing.Size(123, 33)
        Me.btnAddInventory.TabIndex = 155
        Me.btnAddInventory.Text = "Save Changes"
        Me.btnAddInventory.UseVisualStyleBackColor = True
        '
        'cmbLists
        '
        Me.cmbLists.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLists.FormattingEnabled = True
        Me.cmbLists.Items.AddRange(New Object() {"ListBox1", "ListBox2", "ListBox3", "ListBox4", "ListBox5", "ListBox6", "ListBox7", "ListBox8", "ListBox9", "ListBox10"})
        Me.cmbLists.Location = New System.Drawing.Point(264, 7)
        Me.cmbLists.Name = "cmbLists"
        Me.cmbLists.Size = New System.Drawing.Size(121, 21)
        Me.cmbLists.TabIndex = 156
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(462, 7)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(65, 23)
        Me.btnRemove.TabIndex = 157
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(533, 7)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(103, 23)
        Me.btnClearAll.TabIndex = 158
        Me.btnClearAll.Text = "Clear All Lists"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'UserDefinedFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 343)
        Me.Controls.Add(Me.btnClearAll)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.cmbLists)
        Me.Controls.Add(Me.btnAddInventory)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.ListBoxCombinations)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.ListBox6)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.ListBox7)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.ListBox9)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.ListBox10)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.btnGenerateCombinations)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblProductCode)
        Me.Controls.Add(Me.ListBox8)
        Me.Name = "UserDefinedFields"
        Me.Text = "User Defined Fields for Items"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents btnGenerateCombinations As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox6 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox7 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox8 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox9 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox10 As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxCombinations As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddInventory As System.Windows.Forms.Button
    Friend WithEvents cmbLists As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button

End Class
