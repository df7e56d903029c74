<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMapStart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMapStart))
        Me.lblDe = New System.Windows.Forms.Label()
        Me.lblEn = New System.Windows.Forms.Label()
        Me.cmdEnde = New System.Windows.Forms.Button()
        Me.lblCopyR = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.fbdUsb = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.cmdPrepMap = New System.Windows.Forms.Button()
        Me.cmdModPlac = New System.Windows.Forms.Button()
        Me.cmdNewVers = New System.Windows.Forms.Button()
        Me.cmdSetting = New System.Windows.Forms.Button()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.cmdHome = New System.Windows.Forms.Button()
        Me.cmdSpec2 = New System.Windows.Forms.Button()
        Me.cmdSpec1 = New System.Windows.Forms.Button()
        Me.cmdSpec6 = New System.Windows.Forms.Button()
        Me.cmdSpec5 = New System.Windows.Forms.Button()
        Me.cmdSpec4 = New System.Windows.Forms.Button()
        Me.cmdSpec3 = New System.Windows.Forms.Button()
        Me.cmdSpec7 = New System.Windows.Forms.Button()
        Me.cmdSpec10 = New System.Windows.Forms.Button()
        Me.cmdSpec8 = New System.Windows.Forms.Button()
        Me.cmdSpec9 = New System.Windows.Forms.Button()
        Me.cmdSpec11 = New System.Windows.Forms.Button()
        Me.cmdSpec12 = New System.Windows.Forms.Button()
        Me.cmdSpec15 = New System.Windows.Forms.Button()
        Me.cmdSpec14 = New System.Windows.Forms.Button()
        Me.cmdSpec13 = New System.Windows.Forms.Button()
        Me.cmdSpec17 = New System.Windows.Forms.Button()
        Me.cmdSpec16 = New System.Windows.Forms.Button()
        Me.cmdSpec18 = New System.Windows.Forms.Button()
        Me.cmdSpec19 = New System.Windows.Forms.Button()
        Me.cmdSpec20 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDe
        '
        Me.lblDe.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDe.Font = New System.Drawing.Font("Georgia", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDe.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblDe.Location = New System.Drawing.Point(18, 9)
        Me.lblDe.Name = "lblDe"
        Me.lblDe.Size = New System.Drawing.Size(378, 58)
        Me.lblDe.TabIndex = 6
        Me.lblDe.Text = "Gedcom Map Programme"
        Me.lblDe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEn
        '
        Me.lblEn.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblEn.Font = New System.Drawing.Font("Georgia", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEn.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblEn.Location = New System.Drawing.Point(18, 124)
        Me.lblEn.Name = "lblEn"
        Me.lblEn.Size = New System.Drawing.Size(378, 58)
        Me.lblEn.TabIndex = 7
        Me.lblEn.Text = "Gedcom Map Programs"
        Me.lblEn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdEnde
        '
        Me.cmdEnde.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEnde.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnde.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEnde.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdEnde.Location = New System.Drawing.Point(322, 189)
        Me.cmdEnde.Name = "cmdEnde"
        Me.cmdEnde.Size = New System.Drawing.Size(70, 26)
        Me.cmdEnde.TabIndex = 8
        Me.cmdEnde.Text = "S&chließen"
        Me.cmdEnde.UseVisualStyleBackColor = False
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.AutoSize = True
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblCopyR.Location = New System.Drawing.Point(1, 220)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(135, 12)
        Me.lblCopyR.TabIndex = 69
        Me.lblCopyR.Text = "©  Max Example,  2018-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.DarkCyan
        Me.lblVersion.Location = New System.Drawing.Point(300, 220)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(112, 16)
        Me.lblVersion.TabIndex = 70
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.BackColor = System.Drawing.Color.LightCyan
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdInfo.Location = New System.Drawing.Point(377, 0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(39, 26)
        Me.cmdInfo.TabIndex = 18
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = False
        '
        'cmdPrepMap
        '
        Me.cmdPrepMap.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPrepMap.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrepMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdPrepMap.Font = New System.Drawing.Font("Georgia", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrepMap.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdPrepMap.Image = CType(resources.GetObject("cmdPrepMap.Image"), System.Drawing.Image)
        Me.cmdPrepMap.Location = New System.Drawing.Point(42, 70)
        Me.cmdPrepMap.Name = "cmdPrepMap"
        Me.cmdPrepMap.Size = New System.Drawing.Size(140, 52)
        Me.cmdPrepMap.TabIndex = 0
        Me.cmdPrepMap.Text = "Prepare Maps"
        Me.cmdPrepMap.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrepMap.UseVisualStyleBackColor = False
        '
        'cmdModPlac
        '
        Me.cmdModPlac.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdModPlac.BackColor = System.Drawing.SystemColors.Control
        Me.cmdModPlac.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdModPlac.Font = New System.Drawing.Font("Georgia", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModPlac.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdModPlac.Image = CType(resources.GetObject("cmdModPlac.Image"), System.Drawing.Image)
        Me.cmdModPlac.Location = New System.Drawing.Point(232, 70)
        Me.cmdModPlac.Name = "cmdModPlac"
        Me.cmdModPlac.Size = New System.Drawing.Size(140, 52)
        Me.cmdModPlac.TabIndex = 7
        Me.cmdModPlac.Text = "Modif Plac"
        Me.cmdModPlac.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdModPlac.UseVisualStyleBackColor = False
        '
        'cmdNewVers
        '
        Me.cmdNewVers.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewVers.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewVers.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdNewVers.Location = New System.Drawing.Point(215, 189)
        Me.cmdNewVers.Name = "cmdNewVers"
        Me.cmdNewVers.Size = New System.Drawing.Size(84, 26)
        Me.cmdNewVers.TabIndex = 13
        Me.cmdNewVers.Text = "Up&date"
        Me.cmdNewVers.UseVisualStyleBackColor = False
        '
        'cmdSetting
        '
        Me.cmdSetting.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSetting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetting.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSetting.Location = New System.Drawing.Point(115, 189)
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(84, 26)
        Me.cmdSetting.TabIndex = 16
        Me.cmdSetting.Text = "&Einstellungen"
        Me.cmdSetting.UseVisualStyleBackColor = False
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHilfe.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHilfe.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(23, 189)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 26)
        Me.cmdHilfe.TabIndex = 11
        Me.cmdHilfe.UseVisualStyleBackColor = False
        '
        'cmdHome
        '
        Me.cmdHome.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHome.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHome.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdHome.Image = CType(resources.GetObject("cmdHome.Image"), System.Drawing.Image)
        Me.cmdHome.Location = New System.Drawing.Point(63, 189)
        Me.cmdHome.Name = "cmdHome"
        Me.cmdHome.Size = New System.Drawing.Size(28, 26)
        Me.cmdHome.TabIndex = 12
        Me.cmdHome.UseVisualStyleBackColor = False
        '
        'cmdSpec2
        '
        Me.cmdSpec2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec2.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec2.Location = New System.Drawing.Point(321, 158)
        Me.cmdSpec2.Name = "cmdSpec2"
        Me.cmdSpec2.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec2.TabIndex = 10
        Me.cmdSpec2.Text = "Note2Ged"
        Me.cmdSpec2.UseVisualStyleBackColor = False
        Me.cmdSpec2.Visible = False
        '
        'cmdSpec1
        '
        Me.cmdSpec1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec1.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec1.Location = New System.Drawing.Point(23, 158)
        Me.cmdSpec1.Name = "cmdSpec1"
        Me.cmdSpec1.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec1.TabIndex = 9
        Me.cmdSpec1.Text = "JoinFam"
        Me.cmdSpec1.UseVisualStyleBackColor = False
        Me.cmdSpec1.Visible = False
        '
        'cmdSpec6
        '
        Me.cmdSpec6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec6.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec6.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec6.Location = New System.Drawing.Point(23, 135)
        Me.cmdSpec6.Name = "cmdSpec6"
        Me.cmdSpec6.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec6.TabIndex = 78
        Me.cmdSpec6.Text = "Pgm_6"
        Me.cmdSpec6.UseVisualStyleBackColor = False
        Me.cmdSpec6.Visible = False
        '
        'cmdSpec5
        '
        Me.cmdSpec5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec5.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec5.Location = New System.Drawing.Point(172, 158)
        Me.cmdSpec5.Name = "cmdSpec5"
        Me.cmdSpec5.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec5.TabIndex = 77
        Me.cmdSpec5.Text = "Pgm_5"
        Me.cmdSpec5.UseVisualStyleBackColor = False
        Me.cmdSpec5.Visible = False
        '
        'cmdSpec4
        '
        Me.cmdSpec4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec4.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec4.Location = New System.Drawing.Point(247, 158)
        Me.cmdSpec4.Name = "cmdSpec4"
        Me.cmdSpec4.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec4.TabIndex = 76
        Me.cmdSpec4.Text = "Note2PatZeu"
        Me.cmdSpec4.UseVisualStyleBackColor = False
        Me.cmdSpec4.Visible = False
        '
        'cmdSpec3
        '
        Me.cmdSpec3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec3.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec3.Location = New System.Drawing.Point(97, 158)
        Me.cmdSpec3.Name = "cmdSpec3"
        Me.cmdSpec3.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec3.TabIndex = 75
        Me.cmdSpec3.Text = "Note2Pate"
        Me.cmdSpec3.UseVisualStyleBackColor = False
        Me.cmdSpec3.Visible = False
        '
        'cmdSpec7
        '
        Me.cmdSpec7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec7.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec7.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec7.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec7.Location = New System.Drawing.Point(321, 135)
        Me.cmdSpec7.Name = "cmdSpec7"
        Me.cmdSpec7.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec7.TabIndex = 79
        Me.cmdSpec7.Text = "Pgm_7"
        Me.cmdSpec7.UseVisualStyleBackColor = False
        Me.cmdSpec7.Visible = False
        '
        'cmdSpec10
        '
        Me.cmdSpec10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec10.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec10.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec10.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec10.Location = New System.Drawing.Point(172, 135)
        Me.cmdSpec10.Name = "cmdSpec10"
        Me.cmdSpec10.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec10.TabIndex = 80
        Me.cmdSpec10.Text = "Pgm_10"
        Me.cmdSpec10.UseVisualStyleBackColor = False
        Me.cmdSpec10.Visible = False
        '
        'cmdSpec8
        '
        Me.cmdSpec8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec8.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec8.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec8.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec8.Location = New System.Drawing.Point(97, 135)
        Me.cmdSpec8.Name = "cmdSpec8"
        Me.cmdSpec8.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec8.TabIndex = 81
        Me.cmdSpec8.Text = "Pgm_8"
        Me.cmdSpec8.UseVisualStyleBackColor = False
        Me.cmdSpec8.Visible = False
        '
        'cmdSpec9
        '
        Me.cmdSpec9.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec9.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec9.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec9.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec9.Location = New System.Drawing.Point(247, 135)
        Me.cmdSpec9.Name = "cmdSpec9"
        Me.cmdSpec9.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec9.TabIndex = 82
        Me.cmdSpec9.Text = "Pgm_9"
        Me.cmdSpec9.UseVisualStyleBackColor = False
        Me.cmdSpec9.Visible = False
        '
        'cmdSpec11
        '
        Me.cmdSpec11.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec11.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec11.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec11.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec11.Location = New System.Drawing.Point(23, 112)
        Me.cmdSpec11.Name = "cmdSpec11"
        Me.cmdSpec11.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec11.TabIndex = 84
        Me.cmdSpec11.Text = "Pgm_11"
        Me.cmdSpec11.UseVisualStyleBackColor = False
        Me.cmdSpec11.Visible = False
        '
        'cmdSpec12
        '
        Me.cmdSpec12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec12.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec12.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec12.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec12.Location = New System.Drawing.Point(321, 112)
        Me.cmdSpec12.Name = "cmdSpec12"
        Me.cmdSpec12.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec12.TabIndex = 83
        Me.cmdSpec12.Text = "Pgm_12"
        Me.cmdSpec12.UseVisualStyleBackColor = False
        Me.cmdSpec12.Visible = False
        '
        'cmdSpec15
        '
        Me.cmdSpec15.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec15.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec15.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec15.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec15.Location = New System.Drawing.Point(172, 112)
        Me.cmdSpec15.Name = "cmdSpec15"
        Me.cmdSpec15.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec15.TabIndex = 87
        Me.cmdSpec15.Text = "Pgm_15"
        Me.cmdSpec15.UseVisualStyleBackColor = False
        Me.cmdSpec15.Visible = False
        '
        'cmdSpec14
        '
        Me.cmdSpec14.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec14.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec14.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec14.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec14.Location = New System.Drawing.Point(247, 112)
        Me.cmdSpec14.Name = "cmdSpec14"
        Me.cmdSpec14.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec14.TabIndex = 86
        Me.cmdSpec14.Text = "Pgm_14"
        Me.cmdSpec14.UseVisualStyleBackColor = False
        Me.cmdSpec14.Visible = False
        '
        'cmdSpec13
        '
        Me.cmdSpec13.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec13.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec13.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec13.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec13.Location = New System.Drawing.Point(97, 112)
        Me.cmdSpec13.Name = "cmdSpec13"
        Me.cmdSpec13.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec13.TabIndex = 85
        Me.cmdSpec13.Text = "Pgm_13"
        Me.cmdSpec13.UseVisualStyleBackColor = False
        Me.cmdSpec13.Visible = False
        '
        'cmdSpec17
        '
        Me.cmdSpec17.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec17.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec17.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec17.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec17.Location = New System.Drawing.Point(321, 89)
        Me.cmdSpec17.Name = "cmdSpec17"
        Me.cmdSpec17.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec17.TabIndex = 83
        Me.cmdSpec17.Text = "Pgm_17"
        Me.cmdSpec17.UseVisualStyleBackColor = False
        Me.cmdSpec17.Visible = False
        '
        'cmdSpec16
        '
        Me.cmdSpec16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec16.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec16.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec16.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec16.Location = New System.Drawing.Point(23, 89)
        Me.cmdSpec16.Name = "cmdSpec16"
        Me.cmdSpec16.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec16.TabIndex = 84
        Me.cmdSpec16.Text = "Pgm_16"
        Me.cmdSpec16.UseVisualStyleBackColor = False
        Me.cmdSpec16.Visible = False
        '
        'cmdSpec18
        '
        Me.cmdSpec18.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec18.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec18.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec18.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec18.Location = New System.Drawing.Point(97, 89)
        Me.cmdSpec18.Name = "cmdSpec18"
        Me.cmdSpec18.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec18.TabIndex = 85
        Me.cmdSpec18.Text = "Pgm_18"
        Me.cmdSpec18.UseVisualStyleBackColor = False
        Me.cmdSpec18.Visible = False
        '
        'cmdSpec19
        '
        Me.cmdSpec19.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec19.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec19.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec19.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec19.Location = New System.Drawing.Point(247, 89)
        Me.cmdSpec19.Name = "cmdSpec19"
        Me.cmdSpec19.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec19.TabIndex = 86
        Me.cmdSpec19.Text = "Pgm_19"
        Me.cmdSpec19.UseVisualStyleBackColor = False
        Me.cmdSpec19.Visible = False
        '
        'cmdSpec20
        '
        Me.cmdSpec20.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpec20.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpec20.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSpec20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpec20.ForeColor = System.Drawing.Color.DarkCyan
        Me.cmdSpec20.Location = New System.Drawing.Point(172, 89)
        Me.cmdSpec20.Name = "cmdSpec20"
        Me.cmdSpec20.Size = New System.Drawing.Size(70, 20)
        Me.cmdSpec20.TabIndex = 87
        Me.cmdSpec20.Text = "Pgm_20"
        Me.cmdSpec20.UseVisualStyleBackColor = False
        Me.cmdSpec20.Visible = False
        '
        'FrmMapStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.CancelButton = Me.cmdEnde
        Me.ClientSize = New System.Drawing.Size(414, 235)
        Me.Controls.Add(Me.cmdSpec20)
        Me.Controls.Add(Me.cmdSpec15)
        Me.Controls.Add(Me.cmdSpec19)
        Me.Controls.Add(Me.cmdSpec14)
        Me.Controls.Add(Me.cmdSpec18)
        Me.Controls.Add(Me.cmdSpec13)
        Me.Controls.Add(Me.cmdSpec16)
        Me.Controls.Add(Me.cmdSpec11)
        Me.Controls.Add(Me.cmdSpec17)
        Me.Controls.Add(Me.cmdSpec12)
        Me.Controls.Add(Me.cmdSpec9)
        Me.Controls.Add(Me.cmdSpec8)
        Me.Controls.Add(Me.cmdSpec10)
        Me.Controls.Add(Me.cmdSpec7)
        Me.Controls.Add(Me.cmdSpec6)
        Me.Controls.Add(Me.cmdSpec5)
        Me.Controls.Add(Me.cmdSpec4)
        Me.Controls.Add(Me.cmdSpec3)
        Me.Controls.Add(Me.cmdSpec2)
        Me.Controls.Add(Me.cmdSpec1)
        Me.Controls.Add(Me.cmdHome)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.cmdSetting)
        Me.Controls.Add(Me.cmdNewVers)
        Me.Controls.Add(Me.cmdModPlac)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdEnde)
        Me.Controls.Add(Me.cmdPrepMap)
        Me.Controls.Add(Me.lblEn)
        Me.Controls.Add(Me.lblDe)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(430, 274)
        Me.Name = "FrmMapStart"
        Me.Text = "Gedcom"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDe As System.Windows.Forms.Label
    Friend WithEvents lblEn As System.Windows.Forms.Label
    Friend WithEvents cmdPrepMap As System.Windows.Forms.Button
    Friend WithEvents cmdEnde As System.Windows.Forms.Button
    Friend WithEvents lblCopyR As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents fileLade As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdUsb As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents cmdModPlac As System.Windows.Forms.Button
    Friend WithEvents cmdNewVers As System.Windows.Forms.Button
    Friend WithEvents cmdSetting As System.Windows.Forms.Button
    Friend WithEvents cmdHilfe As System.Windows.Forms.Button
    Friend WithEvents cmdHome As System.Windows.Forms.Button
    Friend WithEvents cmdSpec2 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec1 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec6 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec5 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec4 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec3 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec7 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec10 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec8 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec9 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec11 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec12 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec15 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec14 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec13 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec17 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec16 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec18 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec19 As System.Windows.Forms.Button
    Friend WithEvents cmdSpec20 As System.Windows.Forms.Button
End Class
