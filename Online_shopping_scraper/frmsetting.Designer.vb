<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsetting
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnsavesetting = New System.Windows.Forms.Button
        Me.label18 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkenabledebug = New System.Windows.Forms.CheckBox
        Me.cmbsecond = New System.Windows.Forms.ComboBox
        Me.label4 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkauthentication = New System.Windows.Forms.CheckBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.txtuser = New System.Windows.Forms.TextBox
        Me.txtProxy = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblselectproxy = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.chkselprice = New System.Windows.Forms.CheckBox
        Me.chkmodelno = New System.Windows.Forms.CheckBox
        Me.chktitle = New System.Windows.Forms.CheckBox
        Me.chkproddesc = New System.Windows.Forms.CheckBox
        Me.chkseller = New System.Windows.Forms.CheckBox
        Me.Setting = New System.Windows.Forms.TabControl
        Me.TabPage3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.Setting.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(419, 374)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnsavesetting
        '
        Me.btnsavesetting.Location = New System.Drawing.Point(297, 374)
        Me.btnsavesetting.Name = "btnsavesetting"
        Me.btnsavesetting.Size = New System.Drawing.Size(115, 23)
        Me.btnsavesetting.TabIndex = 10
        Me.btnsavesetting.Text = "Save Settings.."
        Me.btnsavesetting.UseVisualStyleBackColor = True
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label18.Location = New System.Drawing.Point(235, 9)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(144, 13)
        Me.label18.TabIndex = 11
        Me.label18.Text = ":: Application Settings ::"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.label9)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.chkenabledebug)
        Me.TabPage3.Controls.Add(Me.cmbsecond)
        Me.TabPage3.Controls.Add(Me.label4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(582, 308)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Other"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(470, 30)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(75, 13)
        Me.label9.TabIndex = 68
        Me.label9.Text = "(In Second)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(201, 14)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Random delay per request - : -"
        '
        'chkenabledebug
        '
        Me.chkenabledebug.AutoSize = True
        Me.chkenabledebug.Location = New System.Drawing.Point(194, 61)
        Me.chkenabledebug.Name = "chkenabledebug"
        Me.chkenabledebug.Size = New System.Drawing.Size(139, 17)
        Me.chkenabledebug.TabIndex = 67
        Me.chkenabledebug.Text = "Enable Debug Mode"
        Me.chkenabledebug.UseVisualStyleBackColor = True
        '
        'cmbsecond
        '
        Me.cmbsecond.FormattingEnabled = True
        Me.cmbsecond.Items.AddRange(New Object() {"Select", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmbsecond.Location = New System.Drawing.Point(210, 27)
        Me.cmbsecond.Name = "cmbsecond"
        Me.cmbsecond.Size = New System.Drawing.Size(257, 21)
        Me.cmbsecond.TabIndex = 65
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.Location = New System.Drawing.Point(31, 61)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(155, 14)
        Me.label4.TabIndex = 66
        Me.label4.Text = "Select Debug Mode - : -"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.chkauthentication)
        Me.TabPage1.Controls.Add(Me.txtpassword)
        Me.TabPage1.Controls.Add(Me.txtuser)
        Me.TabPage1.Controls.Add(Me.txtProxy)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.label8)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblselectproxy)
        Me.TabPage1.Controls.Add(Me.btnBrowse)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(582, 308)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Proxy"
        '
        'chkauthentication
        '
        Me.chkauthentication.AutoSize = True
        Me.chkauthentication.Location = New System.Drawing.Point(170, 43)
        Me.chkauthentication.Name = "chkauthentication"
        Me.chkauthentication.Size = New System.Drawing.Size(230, 17)
        Me.chkauthentication.TabIndex = 68
        Me.chkauthentication.Text = "Enable Authentication Proxy Setting"
        Me.chkauthentication.UseVisualStyleBackColor = True
        '
        'txtpassword
        '
        Me.txtpassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtpassword.Enabled = False
        Me.txtpassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(239, 97)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(204, 21)
        Me.txtpassword.TabIndex = 66
        '
        'txtuser
        '
        Me.txtuser.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtuser.Enabled = False
        Me.txtuser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtuser.Location = New System.Drawing.Point(239, 69)
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(204, 21)
        Me.txtuser.TabIndex = 64
        '
        'txtProxy
        '
        Me.txtProxy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProxy.BackColor = System.Drawing.Color.White
        Me.txtProxy.Location = New System.Drawing.Point(170, 7)
        Me.txtProxy.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProxy.Name = "txtProxy"
        Me.txtProxy.ReadOnly = True
        Me.txtProxy.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProxy.Size = New System.Drawing.Size(324, 21)
        Me.txtProxy.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(170, 100)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Password:"
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(170, 73)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Username:"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label8.Location = New System.Drawing.Point(6, 43)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(161, 14)
        Me.label8.TabIndex = 63
        Me.label8.Text = "Authenticated Proxy - : -"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Online_shopping_scraper.My.Resources.Resources.SampleProxy
        Me.PictureBox1.Location = New System.Drawing.Point(9, 134)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(567, 173)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Screen shot of sample proxy csv file"
        '
        'lblselectproxy
        '
        Me.lblselectproxy.AutoSize = True
        Me.lblselectproxy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselectproxy.Location = New System.Drawing.Point(34, 12)
        Me.lblselectproxy.Name = "lblselectproxy"
        Me.lblselectproxy.Size = New System.Drawing.Size(133, 14)
        Me.lblselectproxy.TabIndex = 4
        Me.lblselectproxy.Text = "Select proxy file - : -"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBrowse.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(501, 7)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.chkselprice)
        Me.TabPage4.Controls.Add(Me.chkmodelno)
        Me.TabPage4.Controls.Add(Me.chktitle)
        Me.TabPage4.Controls.Add(Me.chkproddesc)
        Me.TabPage4.Controls.Add(Me.chkseller)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(582, 308)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "What To Extract"
        '
        'chkselprice
        '
        Me.chkselprice.AutoSize = True
        Me.chkselprice.Checked = True
        Me.chkselprice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkselprice.Location = New System.Drawing.Point(261, 58)
        Me.chkselprice.Name = "chkselprice"
        Me.chkselprice.Size = New System.Drawing.Size(91, 17)
        Me.chkselprice.TabIndex = 19
        Me.chkselprice.Text = "Seller Price"
        Me.chkselprice.UseVisualStyleBackColor = True
        '
        'chkmodelno
        '
        Me.chkmodelno.AutoSize = True
        Me.chkmodelno.Checked = True
        Me.chkmodelno.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkmodelno.Location = New System.Drawing.Point(17, 21)
        Me.chkmodelno.Name = "chkmodelno"
        Me.chkmodelno.Size = New System.Drawing.Size(78, 17)
        Me.chkmodelno.TabIndex = 11
        Me.chkmodelno.Text = "Model No"
        Me.chkmodelno.UseVisualStyleBackColor = True
        '
        'chktitle
        '
        Me.chktitle.AutoSize = True
        Me.chktitle.Checked = True
        Me.chktitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktitle.Location = New System.Drawing.Point(17, 58)
        Me.chktitle.Name = "chktitle"
        Me.chktitle.Size = New System.Drawing.Size(50, 17)
        Me.chktitle.TabIndex = 12
        Me.chktitle.Text = "Title"
        Me.chktitle.UseVisualStyleBackColor = True
        '
        'chkproddesc
        '
        Me.chkproddesc.AutoSize = True
        Me.chkproddesc.Checked = True
        Me.chkproddesc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkproddesc.Location = New System.Drawing.Point(17, 91)
        Me.chkproddesc.Name = "chkproddesc"
        Me.chkproddesc.Size = New System.Drawing.Size(90, 17)
        Me.chkproddesc.TabIndex = 13
        Me.chkproddesc.Text = "Description"
        Me.chkproddesc.UseVisualStyleBackColor = True
        '
        'chkseller
        '
        Me.chkseller.AutoSize = True
        Me.chkseller.Checked = True
        Me.chkseller.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkseller.Location = New System.Drawing.Point(261, 21)
        Me.chkseller.Name = "chkseller"
        Me.chkseller.Size = New System.Drawing.Size(96, 17)
        Me.chkseller.TabIndex = 14
        Me.chkseller.Text = "Seller Detail"
        Me.chkseller.UseVisualStyleBackColor = True
        '
        'Setting
        '
        Me.Setting.Controls.Add(Me.TabPage4)
        Me.Setting.Controls.Add(Me.TabPage1)
        Me.Setting.Controls.Add(Me.TabPage3)
        Me.Setting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Setting.Location = New System.Drawing.Point(7, 33)
        Me.Setting.Name = "Setting"
        Me.Setting.SelectedIndex = 0
        Me.Setting.Size = New System.Drawing.Size(590, 334)
        Me.Setting.TabIndex = 5
        '
        'frmsetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(606, 409)
        Me.Controls.Add(Me.label18)
        Me.Controls.Add(Me.btnsavesetting)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Setting)
        Me.MaximizeBox = False
        Me.Name = "frmsetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Application Settings"
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Setting.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnsavesetting As System.Windows.Forms.Button
    Private WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents chkenabledebug As System.Windows.Forms.CheckBox
    Friend WithEvents cmbsecond As System.Windows.Forms.ComboBox
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents chkauthentication As System.Windows.Forms.CheckBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtuser As System.Windows.Forms.TextBox
    Friend WithEvents txtProxy As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblselectproxy As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkselprice As System.Windows.Forms.CheckBox
    Friend WithEvents chkmodelno As System.Windows.Forms.CheckBox
    Friend WithEvents chktitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkproddesc As System.Windows.Forms.CheckBox
    Friend WithEvents chkseller As System.Windows.Forms.CheckBox
    Friend WithEvents Setting As System.Windows.Forms.TabControl
End Class
