''' <summary>
''' Lets the user edit search paths as one block of text, filled from the constructor argument; OK
''' and Cancel set DialogResult, which closes a modally shown form.
''' </summary>
Public Class frm_ImportPaths_Edit

    Public Sub New(SearchPaths)
        InitializeComponent()

        Me.SearchPaths = SearchPaths
    End Sub

    Public Property SearchPaths As String
        Get
            Return SearchPathsBox.Text
        End Get
        Set(value As String)
            SearchPathsBox.Text = value
            ' Clears the selection so newly assigned text is not left highlighted.
            SearchPathsBox.DeselectAll()
        End Set
    End Property

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


End Class
