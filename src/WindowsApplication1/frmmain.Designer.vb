Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmain))
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.srcfolder = New System.Windows.Forms.Label
        Me.btncompare = New System.Windows.Forms.Button
        Me.btnsource = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.tmpfolder = New System.Windows.Forms.Label
        Me.btntemp = New System.Windows.Forms.Button
        Me.prgbar = New System.Windows.Forms.ProgressBar
        Me.lblstatus = New System.Windows.Forms.Label
        Me.lblyourhash = New System.Windows.Forms.Label
        Me.lblOrigHash = New System.Windows.Forms.Label
        Me.lblfilename = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.RTB1 = New System.Windows.Forms.RichTextBox
        Me.btncreatemod = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Unchanged Files"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 325)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Final List of Altered Files"
        '
        'srcfolder
        '
        Me.srcfolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.srcfolder.Location = New System.Drawing.Point(157, 68)
        Me.srcfolder.Name = "srcfolder"
        Me.srcfolder.Size = New System.Drawing.Size(291, 23)
        Me.srcfolder.TabIndex = 14
        Me.srcfolder.Text = "Label1"
        Me.srcfolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btncompare
        '
        Me.btncompare.Enabled = False
        Me.btncompare.Location = New System.Drawing.Point(81, 453)
        Me.btncompare.Name = "btncompare"
        Me.btncompare.Size = New System.Drawing.Size(146, 23)
        Me.btncompare.TabIndex = 13
        Me.btncompare.Text = "Compare Pak Files"
        Me.btncompare.UseVisualStyleBackColor = True
        '
        'btnsource
        '
        Me.btnsource.Location = New System.Drawing.Point(12, 68)
        Me.btnsource.Name = "btnsource"
        Me.btnsource.Size = New System.Drawing.Size(139, 23)
        Me.btnsource.TabIndex = 12
        Me.btnsource.Text = "Select Source Folder"
        Me.btnsource.UseVisualStyleBackColor = True
        '
        'tmpfolder
        '
        Me.tmpfolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmpfolder.Location = New System.Drawing.Point(157, 97)
        Me.tmpfolder.Name = "tmpfolder"
        Me.tmpfolder.Size = New System.Drawing.Size(291, 23)
        Me.tmpfolder.TabIndex = 19
        Me.tmpfolder.Text = "Label1"
        Me.tmpfolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btntemp
        '
        Me.btntemp.Enabled = False
        Me.btntemp.Location = New System.Drawing.Point(11, 97)
        Me.btntemp.Name = "btntemp"
        Me.btntemp.Size = New System.Drawing.Size(139, 23)
        Me.btntemp.TabIndex = 18
        Me.btntemp.Text = "Select Temp Folder"
        Me.btntemp.UseVisualStyleBackColor = True
        '
        'prgbar
        '
        Me.prgbar.ForeColor = System.Drawing.Color.Green
        Me.prgbar.Location = New System.Drawing.Point(1, 544)
        Me.prgbar.Name = "prgbar"
        Me.prgbar.Size = New System.Drawing.Size(466, 23)
        Me.prgbar.Step = 1
        Me.prgbar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.prgbar.TabIndex = 23
        '
        'lblstatus
        '
        Me.lblstatus.Location = New System.Drawing.Point(7, 492)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(440, 43)
        Me.lblstatus.TabIndex = 27
        Me.lblstatus.Text = "Files"
        '
        'lblyourhash
        '
        Me.lblyourhash.AutoSize = True
        Me.lblyourhash.Location = New System.Drawing.Point(308, 9)
        Me.lblyourhash.Name = "lblyourhash"
        Me.lblyourhash.Size = New System.Drawing.Size(39, 13)
        Me.lblyourhash.TabIndex = 28
        Me.lblyourhash.Text = "Label5"
        Me.lblyourhash.Visible = False
        '
        'lblOrigHash
        '
        Me.lblOrigHash.AutoSize = True
        Me.lblOrigHash.Location = New System.Drawing.Point(304, 9)
        Me.lblOrigHash.Name = "lblOrigHash"
        Me.lblOrigHash.Size = New System.Drawing.Size(39, 13)
        Me.lblOrigHash.TabIndex = 29
        Me.lblOrigHash.Text = "Label5"
        Me.lblOrigHash.Visible = False
        '
        'lblfilename
        '
        Me.lblfilename.Location = New System.Drawing.Point(326, 9)
        Me.lblfilename.Name = "lblfilename"
        Me.lblfilename.Size = New System.Drawing.Size(21, 21)
        Me.lblfilename.TabIndex = 30
        Me.lblfilename.Text = "Label5"
        Me.lblfilename.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.HorizontalScrollbar = True
        Me.ListBox2.Location = New System.Drawing.Point(10, 229)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(437, 82)
        Me.ListBox2.TabIndex = 31
        '
        'RTB1
        '
        Me.RTB1.Location = New System.Drawing.Point(307, 9)
        Me.RTB1.Name = "RTB1"
        Me.RTB1.Size = New System.Drawing.Size(40, 27)
        Me.RTB1.TabIndex = 9
        Me.RTB1.Text = ""
        Me.RTB1.Visible = False
        '
        'btncreatemod
        '
        Me.btncreatemod.Enabled = False
        Me.btncreatemod.Location = New System.Drawing.Point(249, 453)
        Me.btncreatemod.Name = "btncreatemod"
        Me.btncreatemod.Size = New System.Drawing.Size(146, 23)
        Me.btncreatemod.TabIndex = 32
        Me.btncreatemod.Text = "Configure/Create New Mod"
        Me.btncreatemod.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(11, 341)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(436, 95)
        Me.ListBox1.TabIndex = 33
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(377, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 46)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "Exit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(201, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 45)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "*Please leave this app as the foremost window. ie dont do anything else when runn" & _
            "ing it*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(155, 45)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "ModClean" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb2)
        Me.GroupBox1.Controls.Add(Me.rb1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 81)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source Type"
        '
        'rb1
        '
        Me.rb1.AutoSize = True
        Me.rb1.Location = New System.Drawing.Point(25, 19)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(215, 17)
        Me.rb1.TabIndex = 0
        Me.rb1.TabStop = True
        Me.rb1.Text = "Pak Files (Pak files in the Source Folder)"
        Me.rb1.UseVisualStyleBackColor = True
        '
        'rb2
        '
        Me.rb2.AutoSize = True
        Me.rb2.Location = New System.Drawing.Point(25, 48)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(244, 17)
        Me.rb2.TabIndex = 1
        Me.rb2.TabStop = True
        Me.rb2.Text = "Unpacked Files (No pak files in Source Folder)"
        Me.rb2.UseVisualStyleBackColor = True
        '
        'frmmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 567)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.btncreatemod)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.lblfilename)
        Me.Controls.Add(Me.lblOrigHash)
        Me.Controls.Add(Me.lblyourhash)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.prgbar)
        Me.Controls.Add(Me.tmpfolder)
        Me.Controls.Add(Me.btntemp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.srcfolder)
        Me.Controls.Add(Me.btncompare)
        Me.Controls.Add(Me.btnsource)
        Me.Controls.Add(Me.RTB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ModClean by Jordan"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents srcfolder As System.Windows.Forms.Label
    Friend WithEvents btncompare As System.Windows.Forms.Button
    Friend WithEvents btnsource As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tmpfolder As System.Windows.Forms.Label
    Friend WithEvents btntemp As System.Windows.Forms.Button
    Friend WithEvents prgbar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblstatus As System.Windows.Forms.Label
    Friend WithEvents lblyourhash As System.Windows.Forms.Label
    Friend WithEvents lblOrigHash As System.Windows.Forms.Label
    Friend WithEvents lblfilename As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents RTB1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btncreatemod As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1 As System.Windows.Forms.RadioButton

End Class
End Namespace
