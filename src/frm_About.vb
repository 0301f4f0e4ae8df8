''' <summary>
''' Shows the application's assembly version in VersionLabel when the form loads.
''' </summary>
Public Class frm_About

    Private Sub frm_About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        VersionLabel.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub
End Class
