<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.UtilFs3_CmbBox = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cancel_Btn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Update_Btn = New System.Windows.Forms.Button()
        Me.Label07 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label05 = New System.Windows.Forms.Label()
        Me.Open_Btn = New System.Windows.Forms.Button()
        Me.Label04 = New System.Windows.Forms.Label()
        Me.Label06 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.MOUTComboBox = New System.Windows.Forms.ComboBox()
        Me.Search_Btn = New System.Windows.Forms.Button()
        Me.Label02 = New System.Windows.Forms.Label()
        Me.Label03 = New System.Windows.Forms.Label()
        Me.MINComboBox = New System.Windows.Forms.ComboBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UtilFs3_CmbBox
        '
        Me.UtilFs3_CmbBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.UtilFs3_CmbBox.DropDownHeight = 155
        Me.UtilFs3_CmbBox.DropDownWidth = 120
        Me.UtilFs3_CmbBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UtilFs3_CmbBox.ForeColor = System.Drawing.Color.DarkGray
        Me.UtilFs3_CmbBox.FormattingEnabled = True
        Me.UtilFs3_CmbBox.IntegralHeight = False
        Me.UtilFs3_CmbBox.ItemHeight = 12
        Me.UtilFs3_CmbBox.Location = New System.Drawing.Point(23, 374)
        Me.UtilFs3_CmbBox.Name = "UtilFs3_CmbBox"
        Me.UtilFs3_CmbBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UtilFs3_CmbBox.Size = New System.Drawing.Size(120, 20)
        Me.UtilFs3_CmbBox.TabIndex = 207
        Me.UtilFs3_CmbBox.TabStop = False
        Me.UtilFs3_CmbBox.Text = "LATCHED"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(641, 125)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(50, 28)
        Me.Button3.TabIndex = 100
        Me.Button3.Text = "<<"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Cancel_Btn)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.Controls.Add(Me.Update_Btn)
        Me.GroupBox3.Controls.Add(Me.Label07)
        Me.GroupBox3.Font = New System.Drawing.Font("맑은 고딕", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox3.Location = New System.Drawing.Point(30, 261)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(983, 123)
        Me.GroupBox3.TabIndex = 114
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "STEP 3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(21, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(473, 17)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "*  MIDI data is sent slowly to avoid errors. It takes about 30~40 seconds."
        '
        'Cancel_Btn
        '
        Me.Cancel_Btn.BackColor = System.Drawing.Color.DodgerBlue
        Me.Cancel_Btn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Btn.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Cancel_Btn.ForeColor = System.Drawing.Color.White
        Me.Cancel_Btn.Location = New System.Drawing.Point(843, 77)
        Me.Cancel_Btn.Name = "Cancel_Btn"
        Me.Cancel_Btn.Size = New System.Drawing.Size(99, 26)
        Me.Cancel_Btn.TabIndex = 114
        Me.Cancel_Btn.Text = "CANCEL"
        Me.Cancel_Btn.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(21, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 17)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "*  Be careful not to let your PC go to 'SLEEP'."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Location = New System.Drawing.Point(736, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 15)
        Me.Label2.TabIndex = 112
        Me.Label2.Text = "0 %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(47, 100)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(735, 5)
        Me.ProgressBar1.TabIndex = 105
        '
        'Update_Btn
        '
        Me.Update_Btn.BackColor = System.Drawing.Color.DodgerBlue
        Me.Update_Btn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Update_Btn.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Update_Btn.ForeColor = System.Drawing.Color.White
        Me.Update_Btn.Location = New System.Drawing.Point(843, 32)
        Me.Update_Btn.Name = "Update_Btn"
        Me.Update_Btn.Size = New System.Drawing.Size(99, 26)
        Me.Update_Btn.TabIndex = 61
        Me.Update_Btn.Text = "UPDATE"
        Me.Update_Btn.UseVisualStyleBackColor = False
        '
        'Label07
        '
        Me.Label07.AutoSize = True
        Me.Label07.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label07.ForeColor = System.Drawing.Color.Silver
        Me.Label07.Location = New System.Drawing.Point(21, 26)
        Me.Label07.Name = "Label07"
        Me.Label07.Size = New System.Drawing.Size(308, 17)
        Me.Label07.TabIndex = 104
        Me.Label07.Text = "7. Press the 'UPDATE' button to start updating."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label05)
        Me.GroupBox2.Controls.Add(Me.Open_Btn)
        Me.GroupBox2.Controls.Add(Me.Label04)
        Me.GroupBox2.Controls.Add(Me.Label06)
        Me.GroupBox2.Font = New System.Drawing.Font("맑은 고딕", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox2.Location = New System.Drawing.Point(30, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(983, 92)
        Me.GroupBox2.TabIndex = 113
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "STEP 2"
        '
        'Label05
        '
        Me.Label05.AutoSize = True
        Me.Label05.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label05.ForeColor = System.Drawing.Color.Silver
        Me.Label05.Location = New System.Drawing.Point(21, 44)
        Me.Label05.Name = "Label05"
        Me.Label05.Size = New System.Drawing.Size(430, 17)
        Me.Label05.TabIndex = 108
        Me.Label05.Text = "5. Plug in power while holding the 'DRY' and 'FX3' switches down."
        '
        'Open_Btn
        '
        Me.Open_Btn.BackColor = System.Drawing.Color.DodgerBlue
        Me.Open_Btn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Open_Btn.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Open_Btn.ForeColor = System.Drawing.Color.White
        Me.Open_Btn.Location = New System.Drawing.Point(843, 44)
        Me.Open_Btn.Name = "Open_Btn"
        Me.Open_Btn.Size = New System.Drawing.Size(99, 26)
        Me.Open_Btn.TabIndex = 61
        Me.Open_Btn.Text = "OPEN"
        Me.Open_Btn.UseVisualStyleBackColor = False
        '
        'Label04
        '
        Me.Label04.AutoSize = True
        Me.Label04.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label04.ForeColor = System.Drawing.Color.Silver
        Me.Label04.Location = New System.Drawing.Point(21, 23)
        Me.Label04.Name = "Label04"
        Me.Label04.Size = New System.Drawing.Size(369, 17)
        Me.Label04.TabIndex = 104
        Me.Label04.Text = "4. Press the 'OPEN' button to load the new firmware file."
        '
        'Label06
        '
        Me.Label06.AutoSize = True
        Me.Label06.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label06.ForeColor = System.Drawing.Color.Silver
        Me.Label06.Location = New System.Drawing.Point(21, 66)
        Me.Label06.Name = "Label06"
        Me.Label06.Size = New System.Drawing.Size(513, 17)
        Me.Label06.TabIndex = 105
        Me.Label06.Text = "6. Connect the OUTPUT of the MIDI interface to the MIDI IN of the Parallelizer."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label01)
        Me.GroupBox1.Controls.Add(Me.Label138)
        Me.GroupBox1.Controls.Add(Me.MOUTComboBox)
        Me.GroupBox1.Controls.Add(Me.Search_Btn)
        Me.GroupBox1.Controls.Add(Me.Label02)
        Me.GroupBox1.Controls.Add(Me.Label03)
        Me.GroupBox1.Font = New System.Drawing.Font("맑은 고딕", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox1.Location = New System.Drawing.Point(30, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(983, 92)
        Me.GroupBox1.TabIndex = 112
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "STEP 1"
        '
        'Label01
        '
        Me.Label01.AutoSize = True
        Me.Label01.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label01.ForeColor = System.Drawing.Color.Silver
        Me.Label01.Location = New System.Drawing.Point(21, 23)
        Me.Label01.Name = "Label01"
        Me.Label01.Size = New System.Drawing.Size(269, 17)
        Me.Label01.TabIndex = 108
        Me.Label01.Text = "1. Connect your MIDI interface to the PC."
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.BackColor = System.Drawing.Color.Black
        Me.Label138.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label138.ForeColor = System.Drawing.Color.White
        Me.Label138.Location = New System.Drawing.Point(510, 45)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(67, 15)
        Me.Label138.TabIndex = 15
        Me.Label138.Text = "MIDI OUT :"
        '
        'MOUTComboBox
        '
        Me.MOUTComboBox.BackColor = System.Drawing.Color.Black
        Me.MOUTComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MOUTComboBox.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.MOUTComboBox.ForeColor = System.Drawing.Color.White
        Me.MOUTComboBox.FormattingEnabled = True
        Me.MOUTComboBox.Location = New System.Drawing.Point(595, 42)
        Me.MOUTComboBox.Name = "MOUTComboBox"
        Me.MOUTComboBox.Size = New System.Drawing.Size(186, 23)
        Me.MOUTComboBox.TabIndex = 3
        Me.MOUTComboBox.TabStop = False
        '
        'Search_Btn
        '
        Me.Search_Btn.BackColor = System.Drawing.Color.DodgerBlue
        Me.Search_Btn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Search_Btn.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Search_Btn.ForeColor = System.Drawing.Color.White
        Me.Search_Btn.Location = New System.Drawing.Point(843, 39)
        Me.Search_Btn.Name = "Search_Btn"
        Me.Search_Btn.Size = New System.Drawing.Size(99, 26)
        Me.Search_Btn.TabIndex = 61
        Me.Search_Btn.Text = "SEARCH"
        Me.Search_Btn.UseVisualStyleBackColor = False
        '
        'Label02
        '
        Me.Label02.AutoSize = True
        Me.Label02.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label02.ForeColor = System.Drawing.Color.Silver
        Me.Label02.Location = New System.Drawing.Point(21, 44)
        Me.Label02.Name = "Label02"
        Me.Label02.Size = New System.Drawing.Size(193, 17)
        Me.Label02.TabIndex = 104
        Me.Label02.Text = "2. Press the 'SEARCH' button."
        '
        'Label03
        '
        Me.Label03.AutoSize = True
        Me.Label03.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label03.ForeColor = System.Drawing.Color.Silver
        Me.Label03.Location = New System.Drawing.Point(21, 66)
        Me.Label03.Name = "Label03"
        Me.Label03.Size = New System.Drawing.Size(377, 17)
        Me.Label03.TabIndex = 105
        Me.Label03.Text = "3. Select your MIDI interface name in the 'MIDI OUT' box."
        '
        'MINComboBox
        '
        Me.MINComboBox.BackColor = System.Drawing.Color.Black
        Me.MINComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MINComboBox.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.MINComboBox.ForeColor = System.Drawing.Color.White
        Me.MINComboBox.FormattingEnabled = True
        Me.MINComboBox.Location = New System.Drawing.Point(526, 422)
        Me.MINComboBox.Name = "MINComboBox"
        Me.MINComboBox.Size = New System.Drawing.Size(186, 23)
        Me.MINComboBox.TabIndex = 2
        Me.MINComboBox.TabStop = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.BackColor = System.Drawing.Color.Black
        Me.Label137.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label137.ForeColor = System.Drawing.Color.White
        Me.Label137.Location = New System.Drawing.Point(433, 425)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(64, 15)
        Me.Label137.TabIndex = 14
        Me.Label137.Text = " MIDI IN : "
        '
        'Timer1
        '
        Me.Timer1.Interval = 75
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1043, 407)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MINComboBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label137)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1059, 446)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parallelizer Firmware Loader v1.00"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UtilFs3_CmbBox As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Update_Btn As System.Windows.Forms.Button
    Friend WithEvents Label07 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label05 As System.Windows.Forms.Label
    Friend WithEvents Open_Btn As System.Windows.Forms.Button
    Friend WithEvents Label04 As System.Windows.Forms.Label
    Friend WithEvents Label06 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label01 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents MINComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MOUTComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Search_Btn As System.Windows.Forms.Button
    Friend WithEvents Label02 As System.Windows.Forms.Label
    Friend WithEvents Label03 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Btn As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
