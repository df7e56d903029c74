<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUpdate
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUpdate))
        Me.lblExpl1 = New System.Windows.Forms.Label()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.lstVers = New System.Windows.Forms.ListBox()
        Me.lblPgm = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.lblInst = New System.Windows.Forms.Label()
        Me.cmdEnde = New System.Windows.Forms.Button()
        Me.stsPanel = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.pnlVers = New System.Windows.Forms.Panel()
        Me.lblNoNew = New System.Windows.Forms.Label()
        Me.chkUg4 = New System.Windows.Forms.CheckBox()
        Me.cmdInstall = New System.Windows.Forms.Button()
        Me.pnlUguide = New System.Windows.Forms.Panel()
        Me.chkUg3 = New System.Windows.Forms.CheckBox()
        Me.chkUg2 = New System.Windows.Forms.CheckBox()
        Me.chkUg1 = New System.Windows.Forms.CheckBox()
        Me.lblUguide = New System.Windows.Forms.Label()
        Me.prbMain = New System.Windows.Forms.ProgressBar()
        Me.chkUg5 = New System.Windows.Forms.CheckBox()
        Me.chkUg6 = New System.Windows.Forms.CheckBox()
        Me.chkUg7 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.stsPanel.SuspendLayout()
        Me.pnlVers.SuspendLayout()
        Me.pnlUguide.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblExpl1
        '
        Me.lblExpl1.AutoSize = True
        Me.lblExpl1.Location = New System.Drawing.Point(16, 10)
        Me.lblExpl1.Name = "lblExpl1"
        Me.lblExpl1.Size = New System.Drawing.Size(285, 26)
        Me.lblExpl1.TabIndex = 0
        Me.lblExpl1.Text = "Stellen Sie sicher, dass Sie mit dem Intenet verbunden sind" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and your Firewall a" & _
    "llows the access to this program"
        '
        'cmdCheck
        '
        Me.cmdCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCheck.Location = New System.Drawing.Point(370, 15)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(80, 22)
        Me.cmdCheck.TabIndex = 0
        Me.cmdCheck.Text = "&Start"
        Me.cmdCheck.UseVisualStyleBackColor = True
        '
        'lstVers
        '
        Me.lstVers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstVers.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVers.FormattingEnabled = True
        Me.lstVers.ItemHeight = 14
        Me.lstVers.Items.AddRange(New Object() {"a", "a", "a", "a", "b", "b"})
        Me.lstVers.Location = New System.Drawing.Point(3, 21)
        Me.lstVers.Name = "lstVers"
        Me.lstVers.Size = New System.Drawing.Size(335, 102)
        Me.lstVers.TabIndex = 2
        '
        'lblPgm
        '
        Me.lblPgm.AutoSize = True
        Me.lblPgm.Location = New System.Drawing.Point(3, 3)
        Me.lblPgm.Name = "lblPgm"
        Me.lblPgm.Size = New System.Drawing.Size(54, 13)
        Me.lblPgm.TabIndex = 3
        Me.lblPgm.Text = "Programm"
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(249, 3)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(56, 13)
        Me.lblServer.TabIndex = 4
        Me.lblServer.Text = "auf Server"
        '
        'lblInst
        '
        Me.lblInst.AutoSize = True
        Me.lblInst.Location = New System.Drawing.Point(127, 3)
        Me.lblInst.Name = "lblInst"
        Me.lblInst.Size = New System.Drawing.Size(91, 13)
        Me.lblInst.TabIndex = 5
        Me.lblInst.Text = "installiert:   auf PC"
        '
        'cmdEnde
        '
        Me.cmdEnde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEnde.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEnde.Location = New System.Drawing.Point(370, 244)
        Me.cmdEnde.Name = "cmdEnde"
        Me.cmdEnde.Size = New System.Drawing.Size(80, 22)
        Me.cmdEnde.TabIndex = 4
        Me.cmdEnde.Text = "S&chließen"
        '
        'stsPanel
        '
        Me.stsPanel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel})
        Me.stsPanel.Location = New System.Drawing.Point(0, 273)
        Me.stsPanel.Name = "stsPanel"
        Me.stsPanel.Size = New System.Drawing.Size(472, 22)
        Me.stsPanel.TabIndex = 61
        Me.stsPanel.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(440, 17)
        Me.tssLabel.Text = "Der Wert 5 ist für Value ungültig. Value sollte zwischen 'minimum' und 'maximum'"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 6000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'cmdDownload
        '
        Me.cmdDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownload.Location = New System.Drawing.Point(370, 180)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(80, 22)
        Me.cmdDownload.TabIndex = 2
        Me.cmdDownload.Text = "&Download"
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'pnlVers
        '
        Me.pnlVers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlVers.Controls.Add(Me.lstVers)
        Me.pnlVers.Controls.Add(Me.lblPgm)
        Me.pnlVers.Controls.Add(Me.lblServer)
        Me.pnlVers.Controls.Add(Me.lblInst)
        Me.pnlVers.Location = New System.Drawing.Point(16, 43)
        Me.pnlVers.Name = "pnlVers"
        Me.pnlVers.Size = New System.Drawing.Size(344, 130)
        Me.pnlVers.TabIndex = 63
        '
        'lblNoNew
        '
        Me.lblNoNew.AutoSize = True
        Me.lblNoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoNew.Location = New System.Drawing.Point(16, 66)
        Me.lblNoNew.Name = "lblNoNew"
        Me.lblNoNew.Size = New System.Drawing.Size(233, 15)
        Me.lblNoNew.TabIndex = 64
        Me.lblNoNew.Text = "Keine neue Version auf dem Server"
        '
        'chkUg4
        '
        Me.chkUg4.AutoSize = True
        Me.chkUg4.Checked = True
        Me.chkUg4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUg4.Location = New System.Drawing.Point(20, 72)
        Me.chkUg4.Name = "chkUg4"
        Me.chkUg4.Size = New System.Drawing.Size(81, 17)
        Me.chkUg4.TabIndex = 1
        Me.chkUg4.Text = "CheckBox4"
        Me.chkUg4.UseVisualStyleBackColor = True
        '
        'cmdInstall
        '
        Me.cmdInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInstall.Location = New System.Drawing.Point(370, 212)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Size = New System.Drawing.Size(80, 22)
        Me.cmdInstall.TabIndex = 3
        Me.cmdInstall.Text = "&Installation"
        Me.cmdInstall.UseVisualStyleBackColor = True
        '
        'pnlUguide
        '
        Me.pnlUguide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlUguide.Controls.Add(Me.chkUg7)
        Me.pnlUguide.Controls.Add(Me.chkUg3)
        Me.pnlUguide.Controls.Add(Me.chkUg6)
        Me.pnlUguide.Controls.Add(Me.chkUg2)
        Me.pnlUguide.Controls.Add(Me.chkUg5)
        Me.pnlUguide.Controls.Add(Me.chkUg4)
        Me.pnlUguide.Controls.Add(Me.chkUg1)
        Me.pnlUguide.Controls.Add(Me.Label1)
        Me.pnlUguide.Controls.Add(Me.lblUguide)
        Me.pnlUguide.Location = New System.Drawing.Point(16, 175)
        Me.pnlUguide.Name = "pnlUguide"
        Me.pnlUguide.Size = New System.Drawing.Size(343, 95)
        Me.pnlUguide.TabIndex = 65
        '
        'chkUg3
        '
        Me.chkUg3.AutoSize = True
        Me.chkUg3.Checked = True
        Me.chkUg3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUg3.Location = New System.Drawing.Point(20, 56)
        Me.chkUg3.Name = "chkUg3"
        Me.chkUg3.Size = New System.Drawing.Size(81, 17)
        Me.chkUg3.TabIndex = 2
        Me.chkUg3.Text = "CheckBox3"
        Me.chkUg3.UseVisualStyleBackColor = True
        '
        'chkUg2
        '
        Me.chkUg2.AutoSize = True
        Me.chkUg2.Checked = True
        Me.chkUg2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUg2.Location = New System.Drawing.Point(20, 40)
        Me.chkUg2.Name = "chkUg2"
        Me.chkUg2.Size = New System.Drawing.Size(81, 17)
        Me.chkUg2.TabIndex = 1
        Me.chkUg2.Text = "CheckBox2"
        Me.chkUg2.UseVisualStyleBackColor = True
        '
        'chkUg1
        '
        Me.chkUg1.AutoSize = True
        Me.chkUg1.Checked = True
        Me.chkUg1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUg1.Location = New System.Drawing.Point(20, 24)
        Me.chkUg1.Name = "chkUg1"
        Me.chkUg1.Size = New System.Drawing.Size(81, 17)
        Me.chkUg1.TabIndex = 0
        Me.chkUg1.Text = "CheckBox1"
        Me.chkUg1.UseVisualStyleBackColor = True
        '
        'lblUguide
        '
        Me.lblUguide.AutoSize = True
        Me.lblUguide.Location = New System.Drawing.Point(8, 8)
        Me.lblUguide.Name = "lblUguide"
        Me.lblUguide.Size = New System.Drawing.Size(132, 13)
        Me.lblUguide.TabIndex = 0
        Me.lblUguide.Text = "Handbücher einschliessen"
        '
        'prbMain
        '
        Me.prbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.prbMain.Location = New System.Drawing.Point(294, 279)
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(176, 12)
        Me.prbMain.TabIndex = 66
        Me.prbMain.Visible = False
        '
        'chkUg5
        '
        Me.chkUg5.AutoSize = True
        Me.chkUg5.Location = New System.Drawing.Point(218, 40)
        Me.chkUg5.Name = "chkUg5"
        Me.chkUg5.Size = New System.Drawing.Size(86, 17)
        Me.chkUg5.TabIndex = 0
        Me.chkUg5.Text = "AddIndiTags"
        Me.chkUg5.UseVisualStyleBackColor = True
        '
        'chkUg6
        '
        Me.chkUg6.AutoSize = True
        Me.chkUg6.Location = New System.Drawing.Point(218, 56)
        Me.chkUg6.Name = "chkUg6"
        Me.chkUg6.Size = New System.Drawing.Size(72, 17)
        Me.chkUg6.TabIndex = 1
        Me.chkUg6.Text = "Find3Gen"
        Me.chkUg6.UseVisualStyleBackColor = True
        '
        'chkUg7
        '
        Me.chkUg7.AutoSize = True
        Me.chkUg7.Location = New System.Drawing.Point(218, 72)
        Me.chkUg7.Name = "chkUg7"
        Me.chkUg7.Size = New System.Drawing.Size(77, 17)
        Me.chkUg7.TabIndex = 2
        Me.chkUg7.Text = "GovCheck"
        Me.chkUg7.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(215, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dienstprogramme"
        '
        'FrmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 295)
        Me.Controls.Add(Me.prbMain)
        Me.Controls.Add(Me.pnlUguide)
        Me.Controls.Add(Me.cmdInstall)
        Me.Controls.Add(Me.lblNoNew)
        Me.Controls.Add(Me.pnlVers)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.stsPanel)
        Me.Controls.Add(Me.cmdEnde)
        Me.Controls.Add(Me.cmdCheck)
        Me.Controls.Add(Me.lblExpl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(488, 334)
        Me.Name = "FrmUpdate"
        Me.Text = "Internet Update"
        Me.stsPanel.ResumeLayout(False)
        Me.stsPanel.PerformLayout()
        Me.pnlVers.ResumeLayout(False)
        Me.pnlVers.PerformLayout()
        Me.pnlUguide.ResumeLayout(False)
        Me.pnlUguide.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExpl1 As System.Windows.Forms.Label
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents lstVers As System.Windows.Forms.ListBox
    Friend WithEvents lblPgm As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblInst As System.Windows.Forms.Label
    Friend WithEvents cmdEnde As System.Windows.Forms.Button
    Friend WithEvents stsPanel As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents tssLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlVers As System.Windows.Forms.Panel
    Friend WithEvents lblNoNew As System.Windows.Forms.Label
    Friend WithEvents chkUg4 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdInstall As System.Windows.Forms.Button
    Friend WithEvents pnlUguide As System.Windows.Forms.Panel
    Friend WithEvents chkUg3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUg2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUg1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblUguide As System.Windows.Forms.Label
    Friend WithEvents prbMain As System.Windows.Forms.ProgressBar
    Friend WithEvents chkUg7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUg6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUg5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
