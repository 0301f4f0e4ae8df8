<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ImportPaths_Edit
    Inherits MKNetLib.frm_MKBaseform

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ' 'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    '' 'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    '' 'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ImportPaths_Edit))
        Me.ExplanationLabel = New MKNetLib.ctl_MKLabel()
        Me.SearchPathsBox = New MKNetLib.ctl_MKTextBox()
        Me.OkButton = New MKNetLib.ctl_MKButton()
        Me.CancelButton = New MKNetLib.ctl_MKButton()
        Me.SuspendLayout()
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExplanationLabel.Location = New System.Drawing.Point(2, 3)
        Me.ExplanationLabel.Name = "Label1"
        Me.ExplanationLabel.Size = New System.Drawing.Size(525, 33)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = resources.GetString("lbl_Explanation.Text")
        Me.ExplanationLabel.TipText = Nothing
        '
        'SearchPathsBox
        '
        Me.SearchPathsBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchPathsBox.Location = New System.Drawing.Point(3, 35)
        Me.SearchPathsBox.Multiline = True
        Me.SearchPathsBox.Name = "txb_SearchPaths"
        Me.SearchPathsBox.Size = New System.Drawing.Size(524, 201)
        Me.SearchPathsBox.TabIndex = 1
        Me.SearchPathsBox.TipText = Nothing
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(374, 239)
        Me.OkButton.Name = "btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "OK"
        Me.OkButton.TipText = Nothing
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.Location = New System.Drawing.Point(452, 239)
        Me.CancelButton.Name = "btn_Cancel"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 2
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.TipText = Nothing
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'frm_ImportPaths_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(530, 266)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.SearchPathsBox)
        Me.Controls.Add(Me.ExplanationLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MinimumSize = New System.Drawing.Size(546, 300)
        Me.Name = "frm_ImportPaths_Edit"
        Me.Text = "Edit Search Paths"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ExplanationLabel As MKNetLib.ctl_MKLabel
    Friend WithEvents SearchPathsBox As MKNetLib.ctl_MKTextBox
    Friend WithEvents OkButton As MKNetLib.ctl_MKButton
    Friend Shadows WithEvents CancelButton As MKNetLib.ctl_MKButton
End Class
