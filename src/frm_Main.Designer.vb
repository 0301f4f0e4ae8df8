<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
    Inherits MKNetLib.frm_MKBaseform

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.PnlTop = New MKNetLib.ctl_MKPanel()
        Me.fctb = New FastColoredTextBoxNS.FastColoredTextBox()
        Me.Splitter = New MKNetLib.ctl_MKSplitter(Me.components)
        Me.PnlOutput = New MKNetLib.ctl_MKPanel()
        Me.TxbOutput = New MKNetLib.ctl_MKTextBox()
        Me.MnsMain = New System.Windows.Forms.MenuStrip()
        Me.MniFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniSplit1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MniExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniEnvironment = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniSplit2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MniConfigureImportPaths = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MniAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmsOutput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MniClearOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New MKNetLib.ctl_MKStatusStrip(Me.components)
        Me.TslblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnCancel = New System.Windows.Forms.ToolStripSplitButton()
        Me.PnlTop.SuspendLayout()
        Me.PnlOutput.SuspendLayout()
        Me.MnsMain.SuspendLayout()
        Me.CmsOutput.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlTop
        '
        Me.PnlTop.Controls.Add(Me.fctb)
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTop.Location = New System.Drawing.Point(0, 24)
        Me.PnlTop.Name = "pnl_Top"
        Me.PnlTop.Size = New System.Drawing.Size(784, 324)
        Me.PnlTop.TabIndex = 1
        Me.PnlTop.TipText = Nothing
        '
        'fctb
        '
        Me.fctb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fctb.AutoScrollMinSize = New System.Drawing.Size(25, 12)
        Me.fctb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fctb.ChangedLineColor = System.Drawing.Color.Yellow
        Me.fctb.CommentPrefix = "#"
        Me.fctb.CurrentLineColor = System.Drawing.SystemColors.Highlight
        Me.fctb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fctb.DelayedEventsInterval = 500
        Me.fctb.DelayedTextChangedInterval = 500
        Me.fctb.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fctb.LeftBracket = Global.Microsoft.VisualBasic.ChrW(40)
        Me.fctb.LeftBracket2 = Global.Microsoft.VisualBasic.ChrW(91)
        Me.fctb.Location = New System.Drawing.Point(3, 3)
        Me.fctb.Name = "fctb"
        Me.fctb.RightBracket = Global.Microsoft.VisualBasic.ChrW(41)
        Me.fctb.RightBracket2 = Global.Microsoft.VisualBasic.ChrW(93)
        Me.fctb.Size = New System.Drawing.Size(779, 317)
        Me.fctb.TabIndex = 8
        '
        'Splitter
        '
        Me.Splitter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter.Location = New System.Drawing.Point(0, 348)
        Me.Splitter.Name = "splt"
        Me.Splitter.Size = New System.Drawing.Size(784, 3)
        Me.Splitter.TabIndex = 2
        Me.Splitter.TabStop = False
        Me.Splitter.TipText = Nothing
        '
        'PnlOutput
        '
        Me.PnlOutput.Controls.Add(Me.TxbOutput)
        Me.PnlOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlOutput.Location = New System.Drawing.Point(0, 351)
        Me.PnlOutput.Name = "Ctl_MKPanel1"
        Me.PnlOutput.Size = New System.Drawing.Size(784, 189)
        Me.PnlOutput.TabIndex = 3
        Me.PnlOutput.TipText = Nothing
        '
        'TxbOutput
        '
        Me.TxbOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxbOutput.ContextMenuStrip = Me.CmsOutput
        Me.TxbOutput.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxbOutput.Location = New System.Drawing.Point(3, 1)
        Me.TxbOutput.Multiline = True
        Me.TxbOutput.Name = "txb_Output"
        Me.TxbOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxbOutput.Size = New System.Drawing.Size(779, 186)
        Me.TxbOutput.TabIndex = 1
        Me.TxbOutput.TipText = Nothing
        '
        'MnsMain
        '
        Me.MnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MniFile, Me.MniEnvironment, Me.MniHelp})
        Me.MnsMain.Location = New System.Drawing.Point(0, 0)
        Me.MnsMain.Name = "mns_Main"
        Me.MnsMain.Size = New System.Drawing.Size(784, 24)
        Me.MnsMain.TabIndex = 2
        Me.MnsMain.Text = "MenuStrip1"
        '
        'MniFile
        '
        Me.MniFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MniNew, Me.MniOpen, Me.MniSave, Me.MniSaveAs, Me.MniSplit1, Me.MniExit})
        Me.MniFile.Name = "DateiToolStripMenuItem"
        Me.MniFile.Size = New System.Drawing.Size(37, 20)
        Me.MniFile.Text = "&File"
        '
        'MniNew
        '
        Me.MniNew.Image = Global.QuickPy.My.Resources.Resources.page_white
        Me.MniNew.Name = "mni_New"
        Me.MniNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MniNew.Size = New System.Drawing.Size(248, 22)
        Me.MniNew.Text = "&New"
        '
        'MniOpen
        '
        Me.MniOpen.Image = Global.QuickPy.My.Resources.Resources.folder
        Me.MniOpen.Name = "mni_Open"
        Me.MniOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MniOpen.Size = New System.Drawing.Size(248, 22)
        Me.MniOpen.Text = "&Open"
        '
        'MniSave
        '
        Me.MniSave.Image = Global.QuickPy.My.Resources.Resources.disk
        Me.MniSave.Name = "mni_Save"
        Me.MniSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MniSave.Size = New System.Drawing.Size(248, 22)
        Me.MniSave.Text = "&Save"
        '
        'MniSaveAs
        '
        Me.MniSaveAs.Image = Global.QuickPy.My.Resources.Resources.disk
        Me.MniSaveAs.Name = "mni_SaveAs"
        Me.MniSaveAs.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MniSaveAs.Size = New System.Drawing.Size(248, 22)
        Me.MniSaveAs.Text = "Sa&ve as"
        '
        'MniSplit1
        '
        Me.MniSplit1.Name = "mni_Split1"
        Me.MniSplit1.Size = New System.Drawing.Size(245, 6)
        '
        'MniExit
        '
        Me.MniExit.Image = Global.QuickPy.My.Resources.Resources.door_out
        Me.MniExit.Name = "mni_Exit"
        Me.MniExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.MniExit.Size = New System.Drawing.Size(248, 22)
        Me.MniExit.Text = "&Quit"
        '
        'MniEnvironment
        '
        Me.MniEnvironment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MniRun, Me.MniSplit2, Me.MniConfigureImportPaths})
        Me.MniEnvironment.Name = "mni_Environment"
        Me.MniEnvironment.Size = New System.Drawing.Size(87, 20)
        Me.MniEnvironment.Text = "Enviroment"
        '
        'MniRun
        '
        Me.MniRun.Image = Global.QuickPy.My.Resources.Resources.control_play_blue
        Me.MniRun.Name = "mni_Run"
        Me.MniRun.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.MniRun.Size = New System.Drawing.Size(241, 22)
        Me.MniRun.Text = "Run Source"
        '
        'MniSplit2
        '
        Me.MniSplit2.Name = "mni_Split2"
        Me.MniSplit2.Size = New System.Drawing.Size(238, 6)
        '
        'MniConfigureImportPaths
        '
        Me.MniConfigureImportPaths.Image = Global.QuickPy.My.Resources.Resources.cog
        Me.MniConfigureImportPaths.Name = "mni_ConfigureImportPaths"
        Me.MniConfigureImportPaths.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MniConfigureImportPaths.Size = New System.Drawing.Size(241, 22)
        Me.MniConfigureImportPaths.Text = "Configure Import Paths"
        '
        'MniHelp
        '
        Me.MniHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MniHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MniAbout})
        Me.MniHelp.Name = "mni_Help"
        Me.MniHelp.Size = New System.Drawing.Size(44, 20)
        Me.MniHelp.Text = "Help"
        '
        'MniAbout
        '
        Me.MniAbout.Image = Global.QuickPy.My.Resources.Resources.information
        Me.MniAbout.Name = "mni_About"
        Me.MniAbout.Size = New System.Drawing.Size(107, 22)
        Me.MniAbout.Text = "About"
        '
        'CmsOutput
        '
        Me.CmsOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MniClearOutput})
        Me.CmsOutput.Name = "cms_Output"
        Me.CmsOutput.Size = New System.Drawing.Size(143, 26)
        '
        'MniClearOutput
        '
        Me.MniClearOutput.Name = "mni_Clear_Output"
        Me.MniClearOutput.Size = New System.Drawing.Size(142, 22)
        Me.MniClearOutput.Text = "Clear Output"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TslblStatus, Me.BtnCancel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 540)
        Me.StatusStrip.Name = "Ctl_MKStatusStrip1"
        Me.StatusStrip.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "Ctl_MKStatusStrip1"
        '
        'TslblStatus
        '
        Me.TslblStatus.Name = "tslbl_Status"
        Me.TslblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCancel.DropDownButtonWidth = 0
        Me.BtnCancel.Enabled = False
        Me.BtnCancel.Image = Global.QuickPy.My.Resources.Resources.cancel
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BtnCancel.Name = "btn_Cancel"
        Me.BtnCancel.Size = New System.Drawing.Size(64, 20)
        Me.BtnCancel.Text = "Cancel"
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.PnlTop)
        Me.Controls.Add(Me.Splitter)
        Me.Controls.Add(Me.PnlOutput)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MnsMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MnsMain
        Me.Name = "frm_Main"
        Me.Text = "QuickPy IDE"
        Me.PnlTop.ResumeLayout(False)
        Me.PnlOutput.ResumeLayout(False)
        Me.PnlOutput.PerformLayout()
        Me.MnsMain.ResumeLayout(False)
        Me.MnsMain.PerformLayout()
        Me.CmsOutput.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlTop As MKNetLib.ctl_MKPanel
    Friend WithEvents Splitter As MKNetLib.ctl_MKSplitter
    Friend WithEvents PnlOutput As MKNetLib.ctl_MKPanel
    Friend WithEvents TxbOutput As MKNetLib.ctl_MKTextBox
    Friend WithEvents MnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents MniFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniSplit1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MniExit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents fctb As FastColoredTextBoxNS.FastColoredTextBox
    Friend WithEvents MniEnvironment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniConfigureImportPaths As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmsOutput As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MniClearOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MniSplit2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MniRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As MKNetLib.ctl_MKStatusStrip
    Friend WithEvents TslblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripSplitButton
End Class
