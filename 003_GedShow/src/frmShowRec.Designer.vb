<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmShowRec
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code"
    '''<summary>
    '''Erforderliche Designervariable.
    '''</summary>
    Private components As System.ComponentModel.IContainer

    '''<summary>
    '''Die Dispose-Methode überschreibt die Dispose-Methode des Basisformulars nur, um den Int-Designer-
    '''Generator zu unterstützen.
    '''Bitte ändern Sie diese Prozedur nicht mit dem Code-Editor.
    '''</summary>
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

    '''<summary>
    '''Erforderliche Designermethode.
    '''Der Inhalt der Methode kann mit dem Code-Editor geändert werden.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent() ' Erkennungscode durchlaufen
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowRec))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lstShow = New System.Windows.Forms.ListBox
        Me.lblLines = New System.Windows.Forms.Label
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(286, 305)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(84, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lstShow
        '
        Me.lstShow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstShow.BackColor = System.Drawing.SystemColors.Window
        Me.lstShow.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstShow.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstShow.FormattingEnabled = True
        Me.lstShow.HorizontalScrollbar = True
        Me.lstShow.ItemHeight = 14
        Me.lstShow.Location = New System.Drawing.Point(12, 12)
        Me.lstShow.Name = "lstShow"
        Me.lstShow.Size = New System.Drawing.Size(360, 284)
        Me.lstShow.TabIndex = 8
        '
        'lblLines
        '
        Me.lblLines.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLines.AutoSize = True
        Me.lblLines.Location = New System.Drawing.Point(12, 311)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(39, 13)
        Me.lblLines.TabIndex = 9
        Me.lblLines.Text = "Label1"
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.Location = New System.Drawing.Point(250, 306)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(22, 22)
        Me.cmdCopy.TabIndex = 93
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'frmShowRec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(384, 337)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.lblLines)
        Me.Controls.Add(Me.lstShow)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 140)
        Me.Name = "frmShowRec"
        Me.Text = "Anzeige Datensatz"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lstShow As System.Windows.Forms.ListBox
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region

End Class
