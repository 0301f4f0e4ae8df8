<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_About
    Inherits MKNetLib.frm_MKBaseform

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NameLabel = New MKNetLib.ctl_MKLabel()
        Me.VersionLabel = New MKNetLib.ctl_MKLabel()
        Me.OkButton = New MKNetLib.ctl_MKButton()
        Me.SuspendLayout()
        '
        'NameLabel
        '
        Me.NameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.NameLabel.Location = New System.Drawing.Point(12, 12)
        Me.NameLabel.Name = "lbl_Name"
        Me.NameLabel.Size = New System.Drawing.Size(256, 24)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "QuickPy IDE"
        '
        'VersionLabel
        '
        Me.VersionLabel.Location = New System.Drawing.Point(12, 40)
        Me.VersionLabel.Name = "lbl_Version"
        Me.VersionLabel.Size = New System.Drawing.Size(256, 20)
        Me.VersionLabel.TabIndex = 1
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(193, 68)
        Me.OkButton.Name = "btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'frm_About
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(280, 100)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_About"
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NameLabel As MKNetLib.ctl_MKLabel
    Friend WithEvents VersionLabel As MKNetLib.ctl_MKLabel
    Friend WithEvents OkButton As MKNetLib.ctl_MKButton
End Class
