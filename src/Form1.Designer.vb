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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.zcordpos = New System.Windows.Forms.TextBox()
        Me.ycordpos = New System.Windows.Forms.TextBox()
        Me.xcordpos = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.maint = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.fomatt = New System.Windows.Forms.TextBox()
        Me.namef = New System.Windows.Forms.TextBox()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lstf = New System.Windows.Forms.ListBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.xcordd = New System.Windows.Forms.TextBox()
        Me.ycordd = New System.Windows.Forms.TextBox()
        Me.zcordd = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Save = New System.Windows.Forms.SaveFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.groupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(6, 22)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(45, 13)
        Me.label1.TabIndex = 0
        Me.label1.Text = "X Cord :"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(6, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(45, 13)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Y Cord :"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(6, 74)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(45, 13)
        Me.label3.TabIndex = 2
        Me.label3.Text = "Z Cord :"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.zcordpos)
        Me.groupBox1.Controls.Add(Me.ycordpos)
        Me.groupBox1.Controls.Add(Me.xcordpos)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.label3)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Location = New System.Drawing.Point(226, 234)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(189, 100)
        Me.groupBox1.TabIndex = 6
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Position"
        '
        'zcordpos
        '
        Me.zcordpos.Location = New System.Drawing.Point(69, 71)
        Me.zcordpos.Name = "zcordpos"
        Me.zcordpos.ReadOnly = True
        Me.zcordpos.Size = New System.Drawing.Size(114, 20)
        Me.zcordpos.TabIndex = 8
        '
        'ycordpos
        '
        Me.ycordpos.Location = New System.Drawing.Point(69, 45)
        Me.ycordpos.Name = "ycordpos"
        Me.ycordpos.ReadOnly = True
        Me.ycordpos.Size = New System.Drawing.Size(114, 20)
        Me.ycordpos.TabIndex = 7
        '
        'xcordpos
        '
        Me.xcordpos.Location = New System.Drawing.Point(69, 19)
        Me.xcordpos.Name = "xcordpos"
        Me.xcordpos.ReadOnly = True
        Me.xcordpos.Size = New System.Drawing.Size(114, 20)
        Me.xcordpos.TabIndex = 6
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(76, 128)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 23)
        Me.Button11.TabIndex = 0
        Me.Button11.Text = "Button1"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'maint
        '
        Me.maint.Location = New System.Drawing.Point(12, 12)
        Me.maint.MaxLength = 0
        Me.maint.Multiline = True
        Me.maint.Name = "maint"
        Me.maint.Size = New System.Drawing.Size(404, 216)
        Me.maint.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'fomatt
        '
        Me.fomatt.Location = New System.Drawing.Point(6, 45)
        Me.fomatt.Multiline = True
        Me.fomatt.Name = "fomatt"
        Me.fomatt.Size = New System.Drawing.Size(209, 55)
        Me.fomatt.TabIndex = 10
        Me.fomatt.Text = "Format"
        '
        'namef
        '
        Me.namef.Location = New System.Drawing.Point(6, 19)
        Me.namef.Name = "namef"
        Me.namef.Size = New System.Drawing.Size(208, 20)
        Me.namef.TabIndex = 9
        Me.namef.Text = "Name"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(12, 234)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(86, 82)
        Me.lst.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 322)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(36, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Add"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(54, 322)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(36, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Del"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(334, 351)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "Save"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(96, 322)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(41, 23)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Save"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lstf
        '
        Me.lstf.FormattingEnabled = True
        Me.lstf.HorizontalScrollbar = True
        Me.lstf.Location = New System.Drawing.Point(96, 234)
        Me.lstf.Name = "lstf"
        Me.lstf.Size = New System.Drawing.Size(124, 82)
        Me.lstf.TabIndex = 2
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(334, 409)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "About"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'xcordd
        '
        Me.xcordd.Location = New System.Drawing.Point(6, 18)
        Me.xcordd.Name = "xcordd"
        Me.xcordd.Size = New System.Drawing.Size(19, 20)
        Me.xcordd.TabIndex = 11
        Me.xcordd.Text = "0"
        Me.xcordd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ycordd
        '
        Me.ycordd.Location = New System.Drawing.Point(30, 18)
        Me.ycordd.Name = "ycordd"
        Me.ycordd.Size = New System.Drawing.Size(19, 20)
        Me.ycordd.TabIndex = 12
        Me.ycordd.Text = "0"
        Me.ycordd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'zcordd
        '
        Me.zcordd.Location = New System.Drawing.Point(55, 18)
        Me.zcordd.Name = "zcordd"
        Me.zcordd.Size = New System.Drawing.Size(19, 20)
        Me.zcordd.TabIndex = 13
        Me.zcordd.Text = "0"
        Me.zcordd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.xcordd)
        Me.GroupBox2.Controls.Add(Me.zcordd)
        Me.GroupBox2.Controls.Add(Me.ycordd)
        Me.GroupBox2.Location = New System.Drawing.Point(235, 415)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(80, 44)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Adjustment"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.namef)
        Me.GroupBox3.Controls.Add(Me.fomatt)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 351)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(220, 108)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Format of writing cords"
        '
        'Save
        '
        Me.Save.Filter = "Text File|*.txt"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(334, 380)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Save As.."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 466)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.lstf)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.maint)
        Me.Controls.Add(Me.groupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cords Compass"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private zcordpos As System.Windows.Forms.TextBox
    Private ycordpos As System.Windows.Forms.TextBox
    Private xcordpos As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents maint As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents fomatt As System.Windows.Forms.TextBox
    Friend WithEvents namef As System.Windows.Forms.TextBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Private WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents Button4 As System.Windows.Forms.Button
    Private WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents lstf As System.Windows.Forms.ListBox
    Private WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents xcordd As System.Windows.Forms.TextBox
    Friend WithEvents ycordd As System.Windows.Forms.TextBox
    Friend WithEvents zcordd As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Save As System.Windows.Forms.SaveFileDialog
    Private WithEvents Button1 As System.Windows.Forms.Button
End Class
