Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmod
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
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtmodurl = New System.Windows.Forms.TextBox()
        Me.txtmoddesc = New System.Windows.Forms.RichTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.brnclosefrm = New System.Windows.Forms.Button()
        Me.btnfnd = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RTB11 = New System.Windows.Forms.RichTextBox()
        Me.txtmodpic = New System.Windows.Forms.Label()
        Me.txtmodversion = New System.Windows.Forms.NumericUpDown()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btncreatemod = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtmodname = New System.Windows.Forms.TextBox()
        Me.rb2 = New System.Windows.Forms.RadioButton()
        Me.rb1 = New System.Windows.Forms.RadioButton()
        Me.cbmakezip = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        CType(Me.txtmodversion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 165)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 13)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "Mod Description"
        '
        'txtmodurl
        '
        Me.txtmodurl.Location = New System.Drawing.Point(102, 126)
        Me.txtmodurl.MaxLength = 128
        Me.txtmodurl.Name = "txtmodurl"
        Me.txtmodurl.Size = New System.Drawing.Size(361, 20)
        Me.txtmodurl.TabIndex = 56
        Me.txtmodurl.Text = "www.crymod.com"
        '
        'txtmoddesc
        '
        Me.txtmoddesc.DetectUrls = False
        Me.txtmoddesc.Location = New System.Drawing.Point(11, 184)
        Me.txtmoddesc.MaxLength = 255
        Me.txtmoddesc.Name = "txtmoddesc"
        Me.txtmoddesc.Size = New System.Drawing.Size(452, 116)
        Me.txtmoddesc.TabIndex = 52
        Me.txtmoddesc.Text = "No Description"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(39, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Mod URL"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Mod Screenshot"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(397, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Mod Version"
        '
        'brnclosefrm
        '
        Me.brnclosefrm.Location = New System.Drawing.Point(405, 370)
        Me.brnclosefrm.Name = "brnclosefrm"
        Me.brnclosefrm.Size = New System.Drawing.Size(79, 25)
        Me.brnclosefrm.TabIndex = 58
        Me.brnclosefrm.Text = "Exit"
        Me.brnclosefrm.UseVisualStyleBackColor = True
        '
        'btnfnd
        '
        Me.btnfnd.Location = New System.Drawing.Point(102, 86)
        Me.btnfnd.Name = "btnfnd"
        Me.btnfnd.Size = New System.Drawing.Size(65, 23)
        Me.btnfnd.TabIndex = 60
        Me.btnfnd.Text = "Find"
        Me.btnfnd.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "JPG Files|*.jpg|DDS Files|*.dds"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Brown
        Me.Label1.Location = New System.Drawing.Point(96, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(367, 13)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Please do NOT use "" "" quotes/speech marks in the Description"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RTB11
        '
        Me.RTB11.Location = New System.Drawing.Point(128, 222)
        Me.RTB11.Name = "RTB11"
        Me.RTB11.Size = New System.Drawing.Size(33, 23)
        Me.RTB11.TabIndex = 62
        Me.RTB11.Text = ""
        Me.RTB11.Visible = False
        '
        'txtmodpic
        '
        Me.txtmodpic.Location = New System.Drawing.Point(180, 87)
        Me.txtmodpic.Name = "txtmodpic"
        Me.txtmodpic.Size = New System.Drawing.Size(283, 20)
        Me.txtmodpic.TabIndex = 63
        Me.txtmodpic.Text = "Select Your Picture"
        Me.txtmodpic.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtmodversion
        '
        Me.txtmodversion.DecimalPlaces = 2
        Me.txtmodversion.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtmodversion.Location = New System.Drawing.Point(400, 51)
        Me.txtmodversion.Name = "txtmodversion"
        Me.txtmodversion.Size = New System.Drawing.Size(63, 20)
        Me.txtmodversion.TabIndex = 59
        Me.txtmodversion.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "zip Files|*.zip"
        '
        'btncreatemod
        '
        Me.btncreatemod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncreatemod.Location = New System.Drawing.Point(266, 370)
        Me.btncreatemod.Name = "btncreatemod"
        Me.btncreatemod.Size = New System.Drawing.Size(104, 26)
        Me.btncreatemod.TabIndex = 64
        Me.btncreatemod.Text = "CREATE MOD"
        Me.btncreatemod.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtmodname)
        Me.GroupBox1.Controls.Add(Me.txtmoddesc)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtmodpic)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.RTB11)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtmodurl)
        Me.GroupBox1.Controls.Add(Me.btnfnd)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtmodversion)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(473, 311)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info.XML Information"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(327, 22)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Enter Mod Name: Only Use A-Z 0-9 and no spaces (use _ instead)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtmodname
        '
        Me.txtmodname.Location = New System.Drawing.Point(76, 50)
        Me.txtmodname.Name = "txtmodname"
        Me.txtmodname.Size = New System.Drawing.Size(195, 20)
        Me.txtmodname.TabIndex = 64
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.Location = New System.Drawing.Point(23, 42)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(191, 17)
        Me.rb2.TabIndex = 66
        Me.rb2.TabStop = True
        Me.rb2.Text = "Leave Files as unpacked small files"
        Me.rb2.UseVisualStyleBackColor = True
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.Location = New System.Drawing.Point(23, 19)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(129, 17)
        Me.rb1.TabIndex = 67
        Me.rb1.TabStop = True
        Me.rb1.Text = "Create Single Pak File"
        Me.rb1.UseVisualStyleBackColor = True
        '
        'cbmakezip
        '
        Me.cbmakezip.Location = New System.Drawing.Point(266, 327)
        Me.cbmakezip.Name = "cbmakezip"
        Me.cbmakezip.Size = New System.Drawing.Size(194, 37)
        Me.cbmakezip.TabIndex = 68
        Me.cbmakezip.Text = "After creating the Mod, do you want to zip it up for distribution?"
        Me.cbmakezip.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb1)
        Me.GroupBox2.Controls.Add(Me.rb2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 325)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 71)
        Me.GroupBox2.TabIndex = 69
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Mod Layout"
        '
        'frmmod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cbmakezip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btncreatemod)
        Me.Controls.Add(Me.brnclosefrm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmmod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mod Info"
        Me.TopMost = True
        CType(Me.txtmodversion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtmodurl As System.Windows.Forms.TextBox
    Friend WithEvents txtmoddesc As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents brnclosefrm As System.Windows.Forms.Button
    Friend WithEvents btnfnd As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RTB11 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtmodpic As System.Windows.Forms.Label
    Friend WithEvents txtmodversion As System.Windows.Forms.NumericUpDown
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btncreatemod As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents cbmakezip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtmodname As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
