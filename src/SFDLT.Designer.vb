Imports System.Security.AccessControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SFDLT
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panel1dropfiles = New System.Windows.Forms.Panel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.h1x = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.panel3options = New System.Windows.Forms.Panel()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.h2x = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.panel4deleting = New System.Windows.Forms.Panel()
        Me.h3x = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.panel5done = New System.Windows.Forms.Panel()
        Me.h4x = New System.Windows.Forms.Label()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.reportText = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PanelNAVIGATOR = New System.Windows.Forms.Panel()
        Me.panel1dropfiles.SuspendLayout()
        Me.panel3options.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel4deleting.SuspendLayout()
        Me.panel5done.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1dropfiles
        '
        Me.panel1dropfiles.AllowDrop = True
        Me.panel1dropfiles.Controls.Add(Me.LinkLabel3)
        Me.panel1dropfiles.Controls.Add(Me.h1x)
        Me.panel1dropfiles.Controls.Add(Me.Button6)
        Me.panel1dropfiles.Controls.Add(Me.Button4)
        Me.panel1dropfiles.Controls.Add(Me.Button1)
        Me.panel1dropfiles.Controls.Add(Me.Label7)
        Me.panel1dropfiles.Controls.Add(Me.Label1)
        Me.panel1dropfiles.Controls.Add(Me.CheckedListBox1)
        Me.panel1dropfiles.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.panel1dropfiles.Location = New System.Drawing.Point(105, 12)
        Me.panel1dropfiles.Name = "panel1dropfiles"
        Me.panel1dropfiles.Size = New System.Drawing.Size(550, 430)
        Me.panel1dropfiles.TabIndex = 0
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Red
        Me.LinkLabel3.Location = New System.Drawing.Point(30, 309)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(490, 18)
        Me.LinkLabel3.TabIndex = 39
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "some items were not added to the list, click here to learn why"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'h1x
        '
        Me.h1x.AutoSize = True
        Me.h1x.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.h1x.ForeColor = System.Drawing.Color.Black
        Me.h1x.Location = New System.Drawing.Point(30, 40)
        Me.h1x.Name = "h1x"
        Me.h1x.Size = New System.Drawing.Size(66, 24)
        Me.h1x.TabIndex = 43
        Me.h1x.Text = "review"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button6.Location = New System.Drawing.Point(178, 370)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(140, 35)
        Me.Button6.TabIndex = 42
        Me.Button6.Text = "add file"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button4.Location = New System.Drawing.Point(32, 370)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(140, 35)
        Me.Button4.TabIndex = 41
        Me.Button4.Text = "add folder"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(365, 370)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 35)
        Me.Button1.TabIndex = 40
        Me.Button1.Text = "Next..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(33, 330)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(487, 32)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "drag files here"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(30, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 16)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "review"
        Me.Label1.Visible = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(34, 119)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(488, 170)
        Me.CheckedListBox1.TabIndex = 30
        Me.CheckedListBox1.Visible = False
        '
        'panel3options
        '
        Me.panel3options.Controls.Add(Me.CheckBox7)
        Me.panel3options.Controls.Add(Me.h2x)
        Me.panel3options.Controls.Add(Me.CheckBox6)
        Me.panel3options.Controls.Add(Me.Label4)
        Me.panel3options.Controls.Add(Me.NumericUpDown1)
        Me.panel3options.Controls.Add(Me.Label2)
        Me.panel3options.Controls.Add(Me.PictureBox7)
        Me.panel3options.Controls.Add(Me.Label3)
        Me.panel3options.Controls.Add(Me.Button5)
        Me.panel3options.Controls.Add(Me.CheckBox1)
        Me.panel3options.Controls.Add(Me.CheckBox4)
        Me.panel3options.Controls.Add(Me.CheckBox2)
        Me.panel3options.Controls.Add(Me.Button2)
        Me.panel3options.Controls.Add(Me.CheckBox5)
        Me.panel3options.Controls.Add(Me.CheckBox3)
        Me.panel3options.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.panel3options.Location = New System.Drawing.Point(678, 12)
        Me.panel3options.Name = "panel3options"
        Me.panel3options.Size = New System.Drawing.Size(550, 430)
        Me.panel3options.TabIndex = 2
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(53, 186)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(183, 20)
        Me.CheckBox7.TabIndex = 54
        Me.CheckBox7.Text = "remember window position"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'h2x
        '
        Me.h2x.AutoSize = True
        Me.h2x.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.h2x.ForeColor = System.Drawing.Color.Black
        Me.h2x.Location = New System.Drawing.Point(30, 40)
        Me.h2x.Name = "h2x"
        Me.h2x.Size = New System.Drawing.Size(66, 24)
        Me.h2x.TabIndex = 53
        Me.h2x.Text = "review"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox6.Location = New System.Drawing.Point(53, 161)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(233, 20)
        Me.CheckBox6.TabIndex = 44
        Me.CheckBox6.Text = "auto exit if no errors during deletion"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(476, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "passes"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(419, 136)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(51, 23)
        Me.NumericUpDown1.TabIndex = 51
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(485, 37)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Label2"
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(24, 140)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 11)
        Me.PictureBox7.TabIndex = 48
        Me.PictureBox7.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(30, 218)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(485, 37)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Label3"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button5.Location = New System.Drawing.Point(209, 370)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(150, 35)
        Me.Button5.TabIndex = 47
        Me.Button5.Text = "back"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(53, 262)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(242, 20)
        Me.CheckBox1.TabIndex = 42
        Me.CheckBox1.Text = "RenameToRandomNameBeforeDelete"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(53, 136)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(127, 20)
        Me.CheckBox4.TabIndex = 45
        Me.CheckBox4.Text = "OverwriteContent"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(53, 287)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(161, 20)
        Me.CheckBox2.TabIndex = 43
        Me.CheckBox2.Text = "ChangeFileDatesToPast"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(365, 370)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(150, 35)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "Delete..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(53, 337)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(210, 20)
        Me.CheckBox5.TabIndex = 46
        Me.CheckBox5.Text = "EmptyFileContentAfterOverwrite"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(53, 312)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(265, 20)
        Me.CheckBox3.TabIndex = 44
        Me.CheckBox3.Text = "WriteRandomCharactersToRandomPlaces"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'panel4deleting
        '
        Me.panel4deleting.Controls.Add(Me.h3x)
        Me.panel4deleting.Controls.Add(Me.LinkLabel4)
        Me.panel4deleting.Controls.Add(Me.ProgressBar1)
        Me.panel4deleting.Controls.Add(Me.Label10)
        Me.panel4deleting.Controls.Add(Me.Label9)
        Me.panel4deleting.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.panel4deleting.Location = New System.Drawing.Point(105, 448)
        Me.panel4deleting.Name = "panel4deleting"
        Me.panel4deleting.Size = New System.Drawing.Size(550, 430)
        Me.panel4deleting.TabIndex = 3
        '
        'h3x
        '
        Me.h3x.AutoSize = True
        Me.h3x.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.h3x.ForeColor = System.Drawing.Color.Black
        Me.h3x.Location = New System.Drawing.Point(30, 40)
        Me.h3x.Name = "h3x"
        Me.h3x.Size = New System.Drawing.Size(66, 24)
        Me.h3x.TabIndex = 54
        Me.h3x.Text = "review"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(365, 370)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(150, 18)
        Me.LinkLabel4.TabIndex = 42
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Cancel"
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(-3, 414)
        Me.ProgressBar1.MarqueeAnimationSpeed = 10
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(556, 16)
        Me.ProgressBar1.TabIndex = 41
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(30, 370)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(161, 16)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Label10 - additional details"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(30, 290)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(485, 76)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Label9 - sub item" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "may be 3 lines" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 lines"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'panel5done
        '
        Me.panel5done.Controls.Add(Me.h4x)
        Me.panel5done.Controls.Add(Me.LinkLabel6)
        Me.panel5done.Controls.Add(Me.reportText)
        Me.panel5done.Controls.Add(Me.TextBox1)
        Me.panel5done.Controls.Add(Me.Label11)
        Me.panel5done.Controls.Add(Me.Button3)
        Me.panel5done.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.panel5done.Location = New System.Drawing.Point(678, 448)
        Me.panel5done.Name = "panel5done"
        Me.panel5done.Size = New System.Drawing.Size(550, 430)
        Me.panel5done.TabIndex = 4
        '
        'h4x
        '
        Me.h4x.AutoSize = True
        Me.h4x.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.h4x.ForeColor = System.Drawing.Color.Black
        Me.h4x.Location = New System.Drawing.Point(30, 40)
        Me.h4x.Name = "h4x"
        Me.h4x.Size = New System.Drawing.Size(66, 24)
        Me.h4x.TabIndex = 54
        Me.h4x.Text = "review"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel6.Location = New System.Drawing.Point(30, 363)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(312, 40)
        Me.LinkLabel6.TabIndex = 45
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "LinkLabel6"
        Me.LinkLabel6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'reportText
        '
        Me.reportText.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.reportText.Location = New System.Drawing.Point(30, 90)
        Me.reportText.Name = "reportText"
        Me.reportText.Size = New System.Drawing.Size(485, 102)
        Me.reportText.TabIndex = 44
        Me.reportText.Text = "reportText"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(30, 227)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(485, 130)
        Me.TextBox1.TabIndex = 43
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(30, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 16)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Errors"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button3.Location = New System.Drawing.Point(365, 370)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(150, 35)
        Me.Button3.TabIndex = 41
        Me.Button3.Text = "Exit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'PanelNAVIGATOR
        '
        Me.PanelNAVIGATOR.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.PanelNAVIGATOR.Location = New System.Drawing.Point(19, 12)
        Me.PanelNAVIGATOR.Name = "PanelNAVIGATOR"
        Me.PanelNAVIGATOR.Size = New System.Drawing.Size(35, 430)
        Me.PanelNAVIGATOR.TabIndex = 5
        '
        'SFDLT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(661, 450)
        Me.Controls.Add(Me.PanelNAVIGATOR)
        Me.Controls.Add(Me.panel5done)
        Me.Controls.Add(Me.panel4deleting)
        Me.Controls.Add(Me.panel3options)
        Me.Controls.Add(Me.panel1dropfiles)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "SFDLT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.panel1dropfiles.ResumeLayout(False)
        Me.panel1dropfiles.PerformLayout()
        Me.panel3options.ResumeLayout(False)
        Me.panel3options.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel4deleting.ResumeLayout(False)
        Me.panel4deleting.PerformLayout()
        Me.panel5done.ResumeLayout(False)
        Me.panel5done.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panel1dropfiles As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents panel3options As System.Windows.Forms.Panel
    Friend WithEvents panel4deleting As System.Windows.Forms.Panel
    Friend WithEvents panel5done As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents reportText As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelNAVIGATOR As System.Windows.Forms.Panel
    Friend WithEvents h1x As System.Windows.Forms.Label
    Friend WithEvents h2x As System.Windows.Forms.Label
    Friend WithEvents h3x As System.Windows.Forms.Label
    Friend WithEvents h4x As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox

End Class
