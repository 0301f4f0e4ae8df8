' Stand-in for FastColoredTextBoxNS's Range and styles (not served by NuGet): a span of the
' editor's text whose regex matches are given a style, or have it taken away again.
Imports System.Text.RegularExpressions

Public Class Range
    Private ReadOnly Box As FastColoredTextBox
    Private ReadOnly First, Last As Integer

    Friend Sub New(Box As FastColoredTextBox, First As Integer, Last As Integer)
        Me.Box = Box
        Me.First = First
        Me.Last = Last
    End Sub

    Public Sub ClearStyle(Style As Style)
        For i = First To Last - 1
            If Box.CharStyles(i) Is Style Then Box.CharStyles(i) = Nothing
        Next
        Box.PaintStyles(First, Last)
    End Sub

    Public Sub SetStyle(Style As Style, Pattern As String, Optional Options As RegexOptions = RegexOptions.None)
        For Each Found As Match In Regex.Matches(Box.Text.Substring(First, Last - First), Pattern, Options)
            For i = First + Found.Index To First + Found.Index + Found.Length - 1
                Box.CharStyles(i) = Style
            Next
        Next
        Box.PaintStyles(First, Last)
    End Sub
End Class

Public MustInherit Class Style
    Friend MustOverride Sub Apply(Box As FastColoredTextBox)
End Class

Public Class TextStyle
    Inherits Style

    Private ReadOnly ForeBrush, BackgroundBrush As Brush
    Private ReadOnly FontStyle As FontStyle

    Public Sub New(ForeBrush As Brush, BackgroundBrush As Brush, FontStyle As FontStyle)
        Me.ForeBrush = ForeBrush
        Me.BackgroundBrush = BackgroundBrush
        Me.FontStyle = FontStyle
    End Sub

    ''' <summary>Gives the editor's selected text this style's colours and font style.</summary>
    Friend Overrides Sub Apply(Box As FastColoredTextBox)
        Box.SelectionColor = DirectCast(ForeBrush, SolidBrush).Color
        If BackgroundBrush IsNot Nothing Then Box.SelectionBackColor = DirectCast(BackgroundBrush, SolidBrush).Color
        Box.SelectionFont = New Font(Box.Font, FontStyle)
    End Sub
End Class
