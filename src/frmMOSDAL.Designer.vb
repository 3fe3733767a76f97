<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMOSDAL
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMOSDAL))
      Me.lblWelcomeMsg = New System.Windows.Forms.LinkLabel()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.cmbxDiagnosticType = New System.Windows.Forms.ComboBox()
      Me.gbxRegions = New System.Windows.Forms.GroupBox()
      Me.ckblRegions = New System.Windows.Forms.ListBox()
      Me.gbxDiagnostic = New System.Windows.Forms.GroupBox()
      Me.btnStart = New System.Windows.Forms.Button()
      Me.btnCancel = New System.Windows.Forms.Button()
      Me.btnKill = New System.Windows.Forms.Button()
      Me.pgrScriptProgress = New System.Windows.Forms.ProgressBar()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.gbxRegions.SuspendLayout()
      Me.gbxDiagnostic.SuspendLayout()
      Me.SuspendLayout()
      '
      'lblWelcomeMsg
      '
      Me.lblWelcomeMsg.AutoSize = True
      Me.lblWelcomeMsg.LinkArea = New System.Windows.Forms.LinkArea(628, 57)
      Me.lblWelcomeMsg.Location = New System.Drawing.Point(21, 38)
      Me.lblWelcomeMsg.Name = "lblWelcomeMsg"
      Me.lblWelcomeMsg.Size = New System.Drawing.Size(536, 104)
      Me.lblWelcomeMsg.TabIndex = 0
      Me.lblWelcomeMsg.TabStop = True
      Me.lblWelcomeMsg.Text = resources.GetString("lblWelcomeMsg.Text")
      Me.lblWelcomeMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.lblWelcomeMsg.UseCompatibleTextRendering = True
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.Location = New System.Drawing.Point(5, 9)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(329, 25)
      Me.Label2.TabIndex = 2
      Me.Label2.Text = "MOSDAL Support ToolKit v2.0"
      '
      'cmbxDiagnosticType
      '
      Me.cmbxDiagnosticType.DisplayMember = "Network Diagnostics"
      Me.cmbxDiagnosticType.FormattingEnabled = True
      Me.cmbxDiagnosticType.Items.AddRange(New Object() {"Network Diagnotics", "Data Collection"})
      Me.cmbxDiagnosticType.Location = New System.Drawing.Point(21, 21)
      Me.cmbxDiagnosticType.Name = "cmbxDiagnosticType"
      Me.cmbxDiagnosticType.Size = New System.Drawing.Size(121, 21)
      Me.cmbxDiagnosticType.TabIndex = 4
      '
      'gbxRegions
      '
      Me.gbxRegions.Controls.Add(Me.ckblRegions)
      Me.gbxRegions.Enabled = False
      Me.gbxRegions.Location = New System.Drawing.Point(205, 158)
      Me.gbxRegions.Name = "gbxRegions"
      Me.gbxRegions.Size = New System.Drawing.Size(226, 108)
      Me.gbxRegions.TabIndex = 5
      Me.gbxRegions.TabStop = False
      Me.gbxRegions.Text = "Select the region for Network Diagnostics:"
      '
      'ckblRegions
      '
      Me.ckblRegions.FormattingEnabled = True
      Me.ckblRegions.Items.AddRange(New Object() {"APAC (Asia Pacific Area)", "EMEA (Europe, Middle East, and Africa)", "NOAM (North America)"})
      Me.ckblRegions.Location = New System.Drawing.Point(12, 21)
      Me.ckblRegions.Name = "ckblRegions"
      Me.ckblRegions.Size = New System.Drawing.Size(196, 69)
      Me.ckblRegions.TabIndex = 0
      '
      'gbxDiagnostic
      '
      Me.gbxDiagnostic.Controls.Add(Me.cmbxDiagnosticType)
      Me.gbxDiagnostic.Location = New System.Drawing.Point(18, 158)
      Me.gbxDiagnostic.Name = "gbxDiagnostic"
      Me.gbxDiagnostic.Size = New System.Drawing.Size(171, 62)
      Me.gbxDiagnostic.TabIndex = 6
      Me.gbxDiagnostic.TabStop = False
      Me.gbxDiagnostic.Text = "Tool Execution Type:"
      '
      'btnStart
      '
      Me.btnStart.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.btnStart.Location = New System.Drawing.Point(446, 158)
      Me.btnStart.Name = "btnStart"
      Me.btnStart.Size = New System.Drawing.Size(116, 23)
      Me.btnStart.TabIndex = 7
      Me.btnStart.Text = "&Start"
      Me.btnStart.UseVisualStyleBackColor = True
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.Location = New System.Drawing.Point(446, 243)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(116, 23)
      Me.btnCancel.TabIndex = 8
      Me.btnCancel.Text = "&Quit"
      Me.btnCancel.UseVisualStyleBackColor = True
      '
      'btnKill
      '
      Me.btnKill.Enabled = False
      Me.btnKill.Location = New System.Drawing.Point(446, 200)
      Me.btnKill.Name = "btnKill"
      Me.btnKill.Size = New System.Drawing.Size(116, 23)
      Me.btnKill.TabIndex = 9
      Me.btnKill.Text = "Stop"
      Me.btnKill.UseVisualStyleBackColor = True
      '
      'pgrScriptProgress
      '
      Me.pgrScriptProgress.Location = New System.Drawing.Point(43, 243)
      Me.pgrScriptProgress.Maximum = 200
      Me.pgrScriptProgress.Name = "pgrScriptProgress"
      Me.pgrScriptProgress.Size = New System.Drawing.Size(121, 23)
      Me.pgrScriptProgress.Step = 1
      Me.pgrScriptProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
      Me.pgrScriptProgress.TabIndex = 10
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(41, 223)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(125, 13)
      Me.Label1.TabIndex = 11
      Me.Label1.Text = "Tool Execution Progress:"
      '
      'frmMOSDAL
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(582, 281)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.pgrScriptProgress)
      Me.Controls.Add(Me.btnKill)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnStart)
      Me.Controls.Add(Me.gbxDiagnostic)
      Me.Controls.Add(Me.gbxRegions)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.lblWelcomeMsg)
      Me.MaximizeBox = False
      Me.Name = "frmMOSDAL"
      Me.RightToLeftLayout = True
      Me.Text = "MOSDAL Support ToolKit v2.0"
      Me.gbxRegions.ResumeLayout(False)
      Me.gbxDiagnostic.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
    Friend WithEvents lblWelcomeMsg As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbxDiagnosticType As System.Windows.Forms.ComboBox
    Friend WithEvents gbxRegions As System.Windows.Forms.GroupBox
    Friend WithEvents gbxDiagnostic As System.Windows.Forms.GroupBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ckblRegions As System.Windows.Forms.ListBox
    Friend WithEvents btnKill As System.Windows.Forms.Button
    Friend WithEvents pgrScriptProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
