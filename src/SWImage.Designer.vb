<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SWImage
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
        Me.Preview = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdSelOutput = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.LabInputDir = New System.Windows.Forms.Label()
        Me.LabOutput = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.About = New System.Windows.Forms.Button()
        Me.chkSubs = New System.Windows.Forms.CheckBox()
        Me.chkslddrw = New System.Windows.Forms.CheckBox()
        Me.chksldprt = New System.Windows.Forms.CheckBox()
        Me.chksldasm = New System.Windows.Forms.CheckBox()
        Me.ChkMIDS = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.saveas = New System.Windows.Forms.ComboBox()
        Me.lstOut = New System.Windows.Forms.ListBox()
        Me.txtOut = New System.Windows.Forms.TextBox()
        Me.ChkDate = New System.Windows.Forms.CheckBox()
        Me.cmdSelInput = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.chkListOnly = New System.Windows.Forms.CheckBox()
        Me.chkFail = New System.Windows.Forms.CheckBox()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Preview
        '
        Me.Preview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Preview.Location = New System.Drawing.Point(273, 2)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(235, 192)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Preview.TabIndex = 18
        Me.Preview.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 452)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(512, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 19
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Status
        '
        Me.Status.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(42, 17)
        Me.Status.Text = "Status:"
        '
        'cmdSelOutput
        '
        Me.cmdSelOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSelOutput.Location = New System.Drawing.Point(140, 11)
        Me.cmdSelOutput.Name = "cmdSelOutput"
        Me.cmdSelOutput.Size = New System.Drawing.Size(127, 23)
        Me.cmdSelOutput.TabIndex = 21
        Me.cmdSelOutput.Text = "Select Output Directory"
        Me.cmdSelOutput.UseVisualStyleBackColor = False
        '
        'cmdProcess
        '
        Me.cmdProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdProcess.Location = New System.Drawing.Point(425, 413)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(75, 36)
        Me.cmdProcess.TabIndex = 25
        Me.cmdProcess.Text = "Process"
        Me.cmdProcess.UseVisualStyleBackColor = False
        '
        'LabInputDir
        '
        Me.LabInputDir.AutoSize = True
        Me.LabInputDir.ForeColor = System.Drawing.Color.Red
        Me.LabInputDir.Location = New System.Drawing.Point(12, 42)
        Me.LabInputDir.Name = "LabInputDir"
        Me.LabInputDir.Size = New System.Drawing.Size(76, 13)
        Me.LabInputDir.TabIndex = 26
        Me.LabInputDir.Text = "Input Directory"
        '
        'LabOutput
        '
        Me.LabOutput.AutoSize = True
        Me.LabOutput.ForeColor = System.Drawing.Color.Red
        Me.LabOutput.Location = New System.Drawing.Point(12, 94)
        Me.LabOutput.Name = "LabOutput"
        Me.LabOutput.Size = New System.Drawing.Size(84, 13)
        Me.LabOutput.TabIndex = 27
        Me.LabOutput.Text = "Output Directory"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 389)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Double Click File From List Above for Preview"
        '
        'About
        '
        Me.About.Location = New System.Drawing.Point(7, 412)
        Me.About.Name = "About"
        Me.About.Size = New System.Drawing.Size(26, 23)
        Me.About.TabIndex = 29
        Me.About.TabStop = False
        Me.About.Text = "?"
        Me.About.UseVisualStyleBackColor = True
        '
        'chkSubs
        '
        Me.chkSubs.AutoSize = True
        Me.chkSubs.Location = New System.Drawing.Point(15, 66)
        Me.chkSubs.Name = "chkSubs"
        Me.chkSubs.Size = New System.Drawing.Size(156, 17)
        Me.chkSubs.TabIndex = 30
        Me.chkSubs.TabStop = False
        Me.chkSubs.Text = "Recursive Directory Search"
        Me.chkSubs.UseVisualStyleBackColor = True
        '
        'chkslddrw
        '
        Me.chkslddrw.AutoSize = True
        Me.chkslddrw.Checked = True
        Me.chkslddrw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkslddrw.Location = New System.Drawing.Point(12, 173)
        Me.chkslddrw.Name = "chkslddrw"
        Me.chkslddrw.Size = New System.Drawing.Size(74, 17)
        Me.chkslddrw.TabIndex = 31
        Me.chkslddrw.TabStop = False
        Me.chkslddrw.Text = "SLDDRW"
        Me.chkslddrw.UseVisualStyleBackColor = True
        '
        'chksldprt
        '
        Me.chksldprt.AutoSize = True
        Me.chksldprt.Checked = True
        Me.chksldprt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksldprt.Location = New System.Drawing.Point(92, 173)
        Me.chksldprt.Name = "chksldprt"
        Me.chksldprt.Size = New System.Drawing.Size(69, 17)
        Me.chksldprt.TabIndex = 32
        Me.chksldprt.TabStop = False
        Me.chksldprt.Text = "SLDPRT"
        Me.chksldprt.UseVisualStyleBackColor = True
        '
        'chksldasm
        '
        Me.chksldasm.AutoSize = True
        Me.chksldasm.Checked = True
        Me.chksldasm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksldasm.Location = New System.Drawing.Point(167, 173)
        Me.chksldasm.Name = "chksldasm"
        Me.chksldasm.Size = New System.Drawing.Size(70, 17)
        Me.chksldasm.TabIndex = 33
        Me.chksldasm.TabStop = False
        Me.chksldasm.Text = "SLDASM"
        Me.chksldasm.UseVisualStyleBackColor = True
        '
        'ChkMIDS
        '
        Me.ChkMIDS.AutoSize = True
        Me.ChkMIDS.Location = New System.Drawing.Point(15, 120)
        Me.ChkMIDS.Name = "ChkMIDS"
        Me.ChkMIDS.Size = New System.Drawing.Size(184, 17)
        Me.ChkMIDS.TabIndex = 34
        Me.ChkMIDS.TabStop = False
        Me.ChkMIDS.Text = "Maintain Input Directory Structure"
        Me.ChkMIDS.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(297, 402)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Output Image Format"
        '
        'saveas
        '
        Me.saveas.FormattingEnabled = True
        Me.saveas.Items.AddRange(New Object() {"BMP", "JPG", "PNG", "GIF", "TIF"})
        Me.saveas.Location = New System.Drawing.Point(315, 418)
        Me.saveas.Name = "saveas"
        Me.saveas.Size = New System.Drawing.Size(72, 21)
        Me.saveas.TabIndex = 36
        Me.saveas.TabStop = False
        Me.saveas.Text = "JPG"
        '
        'lstOut
        '
        Me.lstOut.FormattingEnabled = True
        Me.lstOut.Location = New System.Drawing.Point(373, 242)
        Me.lstOut.Name = "lstOut"
        Me.lstOut.Size = New System.Drawing.Size(105, 56)
        Me.lstOut.TabIndex = 40
        Me.lstOut.TabStop = False
        Me.lstOut.Visible = False
        '
        'txtOut
        '
        Me.txtOut.HideSelection = False
        Me.txtOut.Location = New System.Drawing.Point(1, 200)
        Me.txtOut.Multiline = True
        Me.txtOut.Name = "txtOut"
        Me.txtOut.ReadOnly = True
        Me.txtOut.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOut.Size = New System.Drawing.Size(507, 186)
        Me.txtOut.TabIndex = 41
        Me.txtOut.TabStop = False
        Me.txtOut.WordWrap = False
        '
        'ChkDate
        '
        Me.ChkDate.Checked = True
        Me.ChkDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDate.Location = New System.Drawing.Point(167, 407)
        Me.ChkDate.Name = "ChkDate"
        Me.ChkDate.Size = New System.Drawing.Size(115, 34)
        Me.ChkDate.TabIndex = 42
        Me.ChkDate.TabStop = False
        Me.ChkDate.Text = "Date Check (Only overwrite if newer.)"
        Me.ChkDate.UseVisualStyleBackColor = True
        '
        'cmdSelInput
        '
        Me.cmdSelInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSelInput.Location = New System.Drawing.Point(7, 11)
        Me.cmdSelInput.Name = "cmdSelInput"
        Me.cmdSelInput.Size = New System.Drawing.Size(127, 23)
        Me.cmdSelInput.TabIndex = 1
        Me.cmdSelInput.Text = "Select Input Directory"
        Me.cmdSelInput.UseVisualStyleBackColor = False
        '
        'chkListOnly
        '
        Me.chkListOnly.AutoSize = True
        Me.chkListOnly.Location = New System.Drawing.Point(425, 392)
        Me.chkListOnly.Name = "chkListOnly"
        Me.chkListOnly.Size = New System.Drawing.Size(66, 17)
        Me.chkListOnly.TabIndex = 44
        Me.chkListOnly.TabStop = False
        Me.chkListOnly.Text = "List Only"
        Me.chkListOnly.UseVisualStyleBackColor = True
        '
        'chkFail
        '
        Me.chkFail.AutoSize = True
        Me.chkFail.Location = New System.Drawing.Point(56, 416)
        Me.chkFail.Name = "chkFail"
        Me.chkFail.Size = New System.Drawing.Size(90, 17)
        Me.chkFail.TabIndex = 45
        Me.chkFail.TabStop = False
        Me.chkFail.Text = "Fail TXT Files"
        Me.chkFail.UseVisualStyleBackColor = True
        '
        'SWImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(512, 474)
        Me.Controls.Add(Me.chkFail)
        Me.Controls.Add(Me.chkListOnly)
        Me.Controls.Add(Me.cmdSelInput)
        Me.Controls.Add(Me.lstOut)
        Me.Controls.Add(Me.ChkDate)
        Me.Controls.Add(Me.txtOut)
        Me.Controls.Add(Me.saveas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ChkMIDS)
        Me.Controls.Add(Me.chksldasm)
        Me.Controls.Add(Me.chksldprt)
        Me.Controls.Add(Me.chkslddrw)
        Me.Controls.Add(Me.chkSubs)
        Me.Controls.Add(Me.About)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabOutput)
        Me.Controls.Add(Me.LabInputDir)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.cmdSelOutput)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Preview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "SWImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Batch Export SOLIDWORKS Preview Bitmap Image [Demo]"
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdSelOutput As System.Windows.Forms.Button
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents LabInputDir As System.Windows.Forms.Label
    Friend WithEvents LabOutput As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents About As System.Windows.Forms.Button
    Friend WithEvents chkSubs As System.Windows.Forms.CheckBox
    Friend WithEvents chkslddrw As System.Windows.Forms.CheckBox
    Friend WithEvents chksldprt As System.Windows.Forms.CheckBox
    Friend WithEvents chksldasm As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMIDS As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents saveas As System.Windows.Forms.ComboBox
    Friend WithEvents lstOut As System.Windows.Forms.ListBox
    Friend WithEvents txtOut As System.Windows.Forms.TextBox
    Friend WithEvents ChkDate As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSelInput As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkListOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkFail As System.Windows.Forms.CheckBox

End Class
