<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmscrapping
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmscrapping))
        Me.lblprocesskeyword = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.label36 = New System.Windows.Forms.Label()
        Me.label25 = New System.Windows.Forms.Label()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnresume = New System.Windows.Forms.Button()
        Me.lblkeywordtotal = New System.Windows.Forms.Label()
        Me.label23 = New System.Windows.Forms.Label()
        Me.lstcompletedKeyword = New System.Windows.Forms.ListBox()
        Me.btnstartkeyword = New System.Windows.Forms.Button()
        Me.lstTotalKeyword = New System.Windows.Forms.ListBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.panel4 = New System.Windows.Forms.Panel()
        Me.label8 = New System.Windows.Forms.Label()
        Me.button2 = New System.Windows.Forms.Button()
        Me.lnkerrorlog = New System.Windows.Forms.LinkLabel()
        Me.panel3 = New System.Windows.Forms.Panel()
        Me.panel2 = New System.Windows.Forms.Panel()
        Me.lbltimeduration = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.label22 = New System.Windows.Forms.Label()
        Me.lblurlcount = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.label17 = New System.Windows.Forms.Label()
        Me.label18 = New System.Windows.Forms.Label()
        Me.button3 = New System.Windows.Forms.Button()
        Me.txtFilepath = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.dgvrecord = New System.Windows.Forms.DataGridView()
        Me.Asin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Title = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SellerDetail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SellerPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabControl2 = New System.Windows.Forms.TabControl()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.btnbrowse = New System.Windows.Forms.Button()
        Me.label21 = New System.Windows.Forms.Label()
        Me.txtoutputfilepath = New System.Windows.Forms.TextBox()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.label14 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.btnbrowsefile = New System.Windows.Forms.Button()
        Me.txtCsvInput = New System.Windows.Forms.TextBox()
        Me.txtkeywords = New System.Windows.Forms.TextBox()
        Me.lblAsin = New System.Windows.Forms.Label()
        Me.btnGetCategory = New System.Windows.Forms.Button()
        Me.cmbCategory = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnhelp = New System.Windows.Forms.Button()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnbuy = New System.Windows.Forms.Button()
        Me.btnsetting = New System.Windows.Forms.Button()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panel4.SuspendLayout()
        Me.panel3.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage3.SuspendLayout()
        CType(Me.dgvrecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl2.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblprocesskeyword
        '
        Me.lblprocesskeyword.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblprocesskeyword.AutoSize = True
        Me.lblprocesskeyword.Location = New System.Drawing.Point(152, 154)
        Me.lblprocesskeyword.Name = "lblprocesskeyword"
        Me.lblprocesskeyword.Size = New System.Drawing.Size(0, 13)
        Me.lblprocesskeyword.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(500, 581)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "of"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label16.Location = New System.Drawing.Point(891, 580)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 91
        Me.Label16.Text = "Version 1.0"
        '
        'label36
        '
        Me.label36.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.label36.AutoSize = True
        Me.label36.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label36.Location = New System.Drawing.Point(364, 581)
        Me.label36.Name = "label36"
        Me.label36.Size = New System.Drawing.Size(78, 13)
        Me.label36.TabIndex = 90
        Me.label36.Text = "Created by"
        '
        'label25
        '
        Me.label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label25.AutoSize = True
        Me.label25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label25.Location = New System.Drawing.Point(19, 154)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(101, 13)
        Me.label25.TabIndex = 10
        Me.label25.Text = "Processing On : "
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(355, 7)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(115, 23)
        Me.btnStop.TabIndex = 2
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnresume
        '
        Me.btnresume.Location = New System.Drawing.Point(191, 7)
        Me.btnresume.Name = "btnresume"
        Me.btnresume.Size = New System.Drawing.Size(115, 23)
        Me.btnresume.TabIndex = 1
        Me.btnresume.Text = "Pause"
        Me.btnresume.UseVisualStyleBackColor = True
        '
        'lblkeywordtotal
        '
        Me.lblkeywordtotal.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblkeywordtotal.AutoSize = True
        Me.lblkeywordtotal.Location = New System.Drawing.Point(152, 135)
        Me.lblkeywordtotal.Name = "lblkeywordtotal"
        Me.lblkeywordtotal.Size = New System.Drawing.Size(0, 13)
        Me.lblkeywordtotal.TabIndex = 9
        '
        'label23
        '
        Me.label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.label23.AutoSize = True
        Me.label23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label23.Location = New System.Drawing.Point(18, 135)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(102, 13)
        Me.label23.TabIndex = 8
        Me.label23.Text = "Total Keyword : "
        '
        'lstcompletedKeyword
        '
        Me.lstcompletedKeyword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstcompletedKeyword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstcompletedKeyword.FormattingEnabled = True
        Me.lstcompletedKeyword.Location = New System.Drawing.Point(281, 37)
        Me.lstcompletedKeyword.Name = "lstcompletedKeyword"
        Me.lstcompletedKeyword.Size = New System.Drawing.Size(206, 95)
        Me.lstcompletedKeyword.TabIndex = 1
        '
        'btnstartkeyword
        '
        Me.btnstartkeyword.Location = New System.Drawing.Point(18, 7)
        Me.btnstartkeyword.Name = "btnstartkeyword"
        Me.btnstartkeyword.Size = New System.Drawing.Size(115, 23)
        Me.btnstartkeyword.TabIndex = 0
        Me.btnstartkeyword.Text = "Start"
        Me.btnstartkeyword.UseVisualStyleBackColor = True
        '
        'lstTotalKeyword
        '
        Me.lstTotalKeyword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTotalKeyword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTotalKeyword.FormattingEnabled = True
        Me.lstTotalKeyword.Location = New System.Drawing.Point(21, 37)
        Me.lstTotalKeyword.Name = "lstTotalKeyword"
        Me.lstTotalKeyword.Size = New System.Drawing.Size(206, 95)
        Me.lstTotalKeyword.TabIndex = 0
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(278, 20)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(129, 13)
        Me.label3.TabIndex = 7
        Me.label3.Text = "Completed Keywords"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label5.Location = New System.Drawing.Point(17, 20)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(118, 13)
        Me.label5.TabIndex = 2
        Me.label5.Text = "Keywords in Queue"
        '
        'panel4
        '
        Me.panel4.BackColor = System.Drawing.Color.White
        Me.panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panel4.Controls.Add(Me.btnresume)
        Me.panel4.Controls.Add(Me.btnStop)
        Me.panel4.Controls.Add(Me.btnstartkeyword)
        Me.panel4.Location = New System.Drawing.Point(7, 220)
        Me.panel4.Name = "panel4"
        Me.panel4.Size = New System.Drawing.Size(499, 37)
        Me.panel4.TabIndex = 1
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label8.Location = New System.Drawing.Point(200, 3)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(94, 13)
        Me.label8.TabIndex = 3
        Me.label8.Text = ":: Keywords ::"
        '
        'button2
        '
        Me.button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.button2.Location = New System.Drawing.Point(20, 100)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(92, 23)
        Me.button2.TabIndex = 4
        Me.button2.Text = "Add New"
        Me.button2.UseVisualStyleBackColor = True
        Me.button2.Visible = False
        '
        'lnkerrorlog
        '
        Me.lnkerrorlog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkerrorlog.AutoSize = True
        Me.lnkerrorlog.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkerrorlog.Location = New System.Drawing.Point(8, 580)
        Me.lnkerrorlog.Name = "lnkerrorlog"
        Me.lnkerrorlog.Size = New System.Drawing.Size(60, 13)
        Me.lnkerrorlog.TabIndex = 9
        Me.lnkerrorlog.TabStop = True
        Me.lnkerrorlog.Text = "Send Log"
        '
        'panel3
        '
        Me.panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panel3.BackColor = System.Drawing.Color.White
        Me.panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panel3.Controls.Add(Me.panel2)
        Me.panel3.Controls.Add(Me.label18)
        Me.panel3.Location = New System.Drawing.Point(7, 449)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(499, 120)
        Me.panel3.TabIndex = 3
        '
        'panel2
        '
        Me.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel2.Controls.Add(Me.lbltimeduration)
        Me.panel2.Controls.Add(Me.lblCounter)
        Me.panel2.Controls.Add(Me.label22)
        Me.panel2.Controls.Add(Me.lblurlcount)
        Me.panel2.Controls.Add(Me.label9)
        Me.panel2.Controls.Add(Me.label17)
        Me.panel2.Location = New System.Drawing.Point(21, 27)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(466, 82)
        Me.panel2.TabIndex = 0
        '
        'lbltimeduration
        '
        Me.lbltimeduration.AutoSize = True
        Me.lbltimeduration.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltimeduration.Location = New System.Drawing.Point(193, 62)
        Me.lbltimeduration.Name = "lbltimeduration"
        Me.lbltimeduration.Size = New System.Drawing.Size(52, 13)
        Me.lbltimeduration.TabIndex = 5
        Me.lbltimeduration.Text = "#####"
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounter.Location = New System.Drawing.Point(193, 18)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(52, 13)
        Me.lblCounter.TabIndex = 1
        Me.lblCounter.Text = "#####"
        '
        'label22
        '
        Me.label22.AutoSize = True
        Me.label22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label22.Location = New System.Drawing.Point(45, 37)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(122, 13)
        Me.label22.TabIndex = 2
        Me.label22.Text = "Total URLs Proceed:"
        '
        'lblurlcount
        '
        Me.lblurlcount.AutoSize = True
        Me.lblurlcount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblurlcount.Location = New System.Drawing.Point(193, 40)
        Me.lblurlcount.Name = "lblurlcount"
        Me.lblurlcount.Size = New System.Drawing.Size(52, 13)
        Me.lblurlcount.TabIndex = 3
        Me.lblurlcount.Text = "#####"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label9.Location = New System.Drawing.Point(78, 59)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(88, 13)
        Me.label9.TabIndex = 4
        Me.label9.Text = "Time Elapsed:"
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label17.Location = New System.Drawing.Point(46, 16)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(124, 13)
        Me.label17.TabIndex = 0
        Me.label17.Text = "No of Record Found:"
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label18.Location = New System.Drawing.Point(200, 1)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(72, 13)
        Me.label18.TabIndex = 1
        Me.label18.Text = ":: Status ::"
        '
        'button3
        '
        Me.button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.button3.Location = New System.Drawing.Point(121, 100)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(77, 23)
        Me.button3.TabIndex = 5
        Me.button3.Text = "Delete"
        Me.button3.UseVisualStyleBackColor = True
        Me.button3.Visible = False
        '
        'txtFilepath
        '
        Me.txtFilepath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilepath.BackColor = System.Drawing.Color.White
        Me.txtFilepath.Location = New System.Drawing.Point(7, 424)
        Me.txtFilepath.Multiline = True
        Me.txtFilepath.Name = "txtFilepath"
        Me.txtFilepath.ReadOnly = True
        Me.txtFilepath.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFilepath.Size = New System.Drawing.Size(446, 41)
        Me.txtFilepath.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 404)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(133, 14)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Output File Location"
        '
        'panel1
        '
        Me.panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panel1.BackColor = System.Drawing.Color.White
        Me.panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panel1.Controls.Add(Me.Panel5)
        Me.panel1.Controls.Add(Me.lblprocesskeyword)
        Me.panel1.Controls.Add(Me.label25)
        Me.panel1.Controls.Add(Me.lblkeywordtotal)
        Me.panel1.Controls.Add(Me.label23)
        Me.panel1.Controls.Add(Me.lstcompletedKeyword)
        Me.panel1.Controls.Add(Me.lstTotalKeyword)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.label5)
        Me.panel1.Controls.Add(Me.label8)
        Me.panel1.Controls.Add(Me.button2)
        Me.panel1.Controls.Add(Me.button3)
        Me.panel1.Location = New System.Drawing.Point(7, 263)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(499, 178)
        Me.panel1.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.Controls.Add(Me.PictureBox6)
        Me.Panel5.Location = New System.Drawing.Point(281, 37)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(205, 145)
        Me.Panel5.TabIndex = 1
        Me.Panel5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(51, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Loding...."
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.loading1
        Me.PictureBox5.Location = New System.Drawing.Point(54, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(73, 74)
        Me.PictureBox5.TabIndex = 97
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(54, 18)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(73, 74)
        Me.PictureBox6.TabIndex = 96
        Me.PictureBox6.TabStop = False
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 329)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 14)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Status"
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.Color.White
        Me.tabPage3.Controls.Add(Me.txtFilepath)
        Me.tabPage3.Controls.Add(Me.Label11)
        Me.tabPage3.Controls.Add(Me.txtLog)
        Me.tabPage3.Controls.Add(Me.Label15)
        Me.tabPage3.Controls.Add(Me.dgvrecord)
        Me.tabPage3.Location = New System.Drawing.Point(4, 22)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage3.Size = New System.Drawing.Size(546, 472)
        Me.tabPage3.TabIndex = 0
        Me.tabPage3.Text = "View Results"
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.BackColor = System.Drawing.Color.White
        Me.txtLog.Location = New System.Drawing.Point(7, 352)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(446, 47)
        Me.txtLog.TabIndex = 1
        '
        'dgvrecord
        '
        Me.dgvrecord.AllowUserToAddRows = False
        Me.dgvrecord.AllowUserToDeleteRows = False
        Me.dgvrecord.AllowUserToResizeColumns = False
        Me.dgvrecord.AllowUserToResizeRows = False
        Me.dgvrecord.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvrecord.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvrecord.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvrecord.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Asin, Me.Title, Me.Description, Me.SellerDetail, Me.SellerPrice})
        Me.dgvrecord.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvrecord.Location = New System.Drawing.Point(4, 15)
        Me.dgvrecord.MultiSelect = False
        Me.dgvrecord.Name = "dgvrecord"
        Me.dgvrecord.ReadOnly = True
        Me.dgvrecord.RowHeadersVisible = False
        Me.dgvrecord.RowHeadersWidth = 4
        Me.dgvrecord.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvrecord.Size = New System.Drawing.Size(450, 307)
        Me.dgvrecord.TabIndex = 0
        '
        'Asin
        '
        Me.Asin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Asin.DataPropertyName = "Asin"
        Me.Asin.HeaderText = "Model No"
        Me.Asin.Name = "Asin"
        Me.Asin.ReadOnly = True
        '
        'Title
        '
        Me.Title.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Title.DataPropertyName = "Title"
        Me.Title.HeaderText = "Title"
        Me.Title.Name = "Title"
        Me.Title.ReadOnly = True
        '
        'Description
        '
        Me.Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Description.DataPropertyName = "Description"
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'SellerDetail
        '
        Me.SellerDetail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SellerDetail.DataPropertyName = "SellerDetail"
        Me.SellerDetail.HeaderText = "Seller Detail"
        Me.SellerDetail.Name = "SellerDetail"
        Me.SellerDetail.ReadOnly = True
        '
        'SellerPrice
        '
        Me.SellerPrice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SellerPrice.DataPropertyName = "SellerPrice"
        Me.SellerPrice.HeaderText = "Seller Price"
        Me.SellerPrice.Name = "SellerPrice"
        Me.SellerPrice.ReadOnly = True
        '
        'tabControl2
        '
        Me.tabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControl2.Controls.Add(Me.tabPage3)
        Me.tabControl2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabControl2.Location = New System.Drawing.Point(516, 75)
        Me.tabControl2.Name = "tabControl2"
        Me.tabControl2.SelectedIndex = 0
        Me.tabControl2.Size = New System.Drawing.Size(554, 498)
        Me.tabControl2.TabIndex = 8
        '
        'timer1
        '
        Me.timer1.Interval = 5000
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.Color.White
        Me.tabPage2.Controls.Add(Me.btnbrowse)
        Me.tabPage2.Controls.Add(Me.label21)
        Me.tabPage2.Controls.Add(Me.txtoutputfilepath)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(503, 121)
        Me.tabPage2.TabIndex = 3
        Me.tabPage2.Text = "Select Output File Location"
        '
        'btnbrowse
        '
        Me.btnbrowse.Location = New System.Drawing.Point(323, 33)
        Me.btnbrowse.Name = "btnbrowse"
        Me.btnbrowse.Size = New System.Drawing.Size(101, 23)
        Me.btnbrowse.TabIndex = 2
        Me.btnbrowse.Text = "Browse"
        Me.btnbrowse.UseVisualStyleBackColor = True
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Location = New System.Drawing.Point(16, 15)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(145, 13)
        Me.label21.TabIndex = 1
        Me.label21.Text = "Select Output FilePath : "
        '
        'txtoutputfilepath
        '
        Me.txtoutputfilepath.Location = New System.Drawing.Point(18, 35)
        Me.txtoutputfilepath.Name = "txtoutputfilepath"
        Me.txtoutputfilepath.Size = New System.Drawing.Size(299, 21)
        Me.txtoutputfilepath.TabIndex = 0
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.Color.White
        Me.tabPage1.Controls.Add(Me.label14)
        Me.tabPage1.Controls.Add(Me.LinkLabel2)
        Me.tabPage1.Controls.Add(Me.btnbrowsefile)
        Me.tabPage1.Controls.Add(Me.txtCsvInput)
        Me.tabPage1.Controls.Add(Me.txtkeywords)
        Me.tabPage1.Controls.Add(Me.lblAsin)
        Me.tabPage1.Controls.Add(Me.btnGetCategory)
        Me.tabPage1.Controls.Add(Me.cmbCategory)
        Me.tabPage1.Controls.Add(Me.lblCategory)
        Me.tabPage1.Controls.Add(Me.label1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(503, 121)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "Search By Keyword"
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(3, 57)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(504, 13)
        Me.label14.TabIndex = 5
        Me.label14.Text = "Enter as many Keywords as you want separated by colon(;) E.g. Computer; Cellphone"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(345, 103)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(133, 13)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "See Sample Input File"
        '
        'btnbrowsefile
        '
        Me.btnbrowsefile.Location = New System.Drawing.Point(417, 78)
        Me.btnbrowsefile.Name = "btnbrowsefile"
        Me.btnbrowsefile.Size = New System.Drawing.Size(75, 23)
        Me.btnbrowsefile.TabIndex = 4
        Me.btnbrowsefile.Text = "Browse"
        Me.btnbrowsefile.UseVisualStyleBackColor = True
        '
        'txtCsvInput
        '
        Me.txtCsvInput.Enabled = False
        Me.txtCsvInput.Location = New System.Drawing.Point(123, 80)
        Me.txtCsvInput.Name = "txtCsvInput"
        Me.txtCsvInput.Size = New System.Drawing.Size(288, 21)
        Me.txtCsvInput.TabIndex = 3
        '
        'txtkeywords
        '
        Me.txtkeywords.Location = New System.Drawing.Point(123, 32)
        Me.txtkeywords.Name = "txtkeywords"
        Me.txtkeywords.Size = New System.Drawing.Size(372, 21)
        Me.txtkeywords.TabIndex = 2
        '
        'lblAsin
        '
        Me.lblAsin.AutoSize = True
        Me.lblAsin.Location = New System.Drawing.Point(1, 83)
        Me.lblAsin.Name = "lblAsin"
        Me.lblAsin.Size = New System.Drawing.Size(125, 13)
        Me.lblAsin.TabIndex = 5
        Me.lblAsin.Text = "ISBN/Asin/Item No :"
        '
        'btnGetCategory
        '
        Me.btnGetCategory.Location = New System.Drawing.Point(395, 5)
        Me.btnGetCategory.Name = "btnGetCategory"
        Me.btnGetCategory.Size = New System.Drawing.Size(100, 23)
        Me.btnGetCategory.TabIndex = 1
        Me.btnGetCategory.Text = "Get Category"
        Me.btnGetCategory.UseVisualStyleBackColor = True
        '
        'cmbCategory
        '
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.FormattingEnabled = True
        Me.cmbCategory.Location = New System.Drawing.Point(85, 6)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(304, 21)
        Me.cmbCategory.TabIndex = 0
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.Color.White
        Me.lblCategory.Location = New System.Drawing.Point(1, 9)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(78, 13)
        Me.lblCategory.TabIndex = 2
        Me.lblCategory.Text = "Categories :"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(1, 36)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(116, 13)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Enter Keyword(s) :"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabControl1.Location = New System.Drawing.Point(7, 75)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(511, 147)
        Me.tabControl1.TabIndex = 0
        '
        'PictureBox4
        '
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = My.Resources.Resources.talralor_
        Me.PictureBox4.Location = New System.Drawing.Point(29, 41)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(207, 26)
        Me.PictureBox4.TabIndex = 95
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.ErrorImage = My.Resources.Resources.Velmelin_Logo
        Me.PictureBox3.Image = My.Resources.Resources.Velmelin_Logo1
        Me.PictureBox3.InitialImage = My.Resources.Resources.Velmelin_Logo1
        Me.PictureBox3.Location = New System.Drawing.Point(525, 575)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(190, 22)
        Me.PictureBox3.TabIndex = 94
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.dorlaren_logo
        Me.PictureBox2.Location = New System.Drawing.Point(439, 573)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(71, 22)
        Me.PictureBox2.TabIndex = 92
        Me.PictureBox2.TabStop = False
        '
        'btnhelp
        '
        Me.btnhelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnhelp.BackgroundImage = CType(resources.GetObject("btnhelp.BackgroundImage"), System.Drawing.Image)
        Me.btnhelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnhelp.Location = New System.Drawing.Point(875, -1)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.Size = New System.Drawing.Size(96, 31)
        Me.btnhelp.TabIndex = 5
        Me.btnhelp.UseVisualStyleBackColor = True
        '
        'btnexit
        '
        Me.btnexit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnexit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnexit.Image = My.Resources.Resources._Exit
        Me.btnexit.Location = New System.Drawing.Point(875, 32)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(96, 31)
        Me.btnexit.TabIndex = 7
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnbuy
        '
        Me.btnbuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnbuy.BackgroundImage = My.Resources.Resources.Buy_button
        Me.btnbuy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnbuy.Location = New System.Drawing.Point(771, -1)
        Me.btnbuy.Name = "btnbuy"
        Me.btnbuy.Size = New System.Drawing.Size(96, 31)
        Me.btnbuy.TabIndex = 4
        Me.btnbuy.UseVisualStyleBackColor = True
        '
        'btnsetting
        '
        Me.btnsetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsetting.BackgroundImage = My.Resources.Resources.Setting2
        Me.btnsetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnsetting.Location = New System.Drawing.Point(771, 32)
        Me.btnsetting.Name = "btnsetting"
        Me.btnsetting.Size = New System.Drawing.Size(96, 31)
        Me.btnsetting.TabIndex = 6
        Me.btnsetting.UseVisualStyleBackColor = True
        '
        'pictureBox1
        '
        Me.pictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictureBox1.Image = My.Resources.Resources.Amazon_Product_Scraper
        Me.pictureBox1.Location = New System.Drawing.Point(1, -1)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(1037, 72)
        Me.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictureBox1.TabIndex = 87
        Me.pictureBox1.TabStop = False
        '
        'frmscrapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(974, 597)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btnexit)
        Me.Controls.Add(Me.btnbuy)
        Me.Controls.Add(Me.btnsetting)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.label36)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.lnkerrorlog)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.tabControl2)
        Me.Controls.Add(Me.pictureBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmscrapping"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Amazon Product Scraper"
        Me.panel4.ResumeLayout(False)
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage3.ResumeLayout(False)
        Me.tabPage3.PerformLayout()
        CType(Me.dgvrecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl2.ResumeLayout(False)
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        Me.tabControl1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblprocesskeyword As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Private WithEvents btnhelp As System.Windows.Forms.Button
    Private WithEvents btnexit As System.Windows.Forms.Button
    Private WithEvents btnbuy As System.Windows.Forms.Button
    Private WithEvents btnsetting As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents label36 As System.Windows.Forms.Label
    Private WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnresume As System.Windows.Forms.Button
    Private WithEvents lblkeywordtotal As System.Windows.Forms.Label
    Private WithEvents label23 As System.Windows.Forms.Label
    Private WithEvents lstcompletedKeyword As System.Windows.Forms.ListBox
    Private WithEvents btnstartkeyword As System.Windows.Forms.Button
    Private WithEvents lstTotalKeyword As System.Windows.Forms.ListBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents panel4 As System.Windows.Forms.Panel
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents button2 As System.Windows.Forms.Button
    Private WithEvents lnkerrorlog As System.Windows.Forms.LinkLabel
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents panel2 As System.Windows.Forms.Panel
    Private WithEvents lbltimeduration As System.Windows.Forms.Label
    Private WithEvents lblCounter As System.Windows.Forms.Label
    Private WithEvents label22 As System.Windows.Forms.Label
    Private WithEvents lblurlcount As System.Windows.Forms.Label
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents label17 As System.Windows.Forms.Label
    Private WithEvents label18 As System.Windows.Forms.Label
    Private WithEvents button3 As System.Windows.Forms.Button
    Friend WithEvents txtFilepath As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Private WithEvents dgvrecord As System.Windows.Forms.DataGridView
    Private WithEvents tabControl2 As System.Windows.Forms.TabControl
    Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents timer1 As System.Windows.Forms.Timer
    Private WithEvents tabPage2 As System.Windows.Forms.TabPage
    Private WithEvents btnbrowse As System.Windows.Forms.Button
    Private WithEvents label21 As System.Windows.Forms.Label
    Private WithEvents txtoutputfilepath As System.Windows.Forms.TextBox
    Private WithEvents tabPage1 As System.Windows.Forms.TabPage
    Private WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnbrowsefile As System.Windows.Forms.Button
    Friend WithEvents txtCsvInput As System.Windows.Forms.TextBox
    Private WithEvents txtkeywords As System.Windows.Forms.TextBox
    Friend WithEvents lblAsin As System.Windows.Forms.Label
    Friend WithEvents btnGetCategory As System.Windows.Forms.Button
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Asin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Title As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SellerDetail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SellerPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox

    Private WithEvents label14 As System.Windows.Forms.Label
End Class
