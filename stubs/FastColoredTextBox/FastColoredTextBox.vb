' Stand-in for FastColoredTextBoxNS.FastColoredTextBox (not served by NuGet): a RichTextBox that
' raises the editor's TextChanged with the changed lines, raises AutoIndentNeeded on Enter and
' colours the text by the styles its ranges are given.

Public Class FastColoredTextBox
    Inherits RichTextBox

    Private Const TabLength As Integer = 4

    Public Property IsChanged As Boolean
    Public Property AutoScrollMinSize As Size
    Public Property ChangedLineColor As Color
    Public Property CurrentLineColor As Color
    Public Property CommentPrefix As String
    Public Property DelayedEventsInterval As Integer
    Public Property DelayedTextChangedInterval As Integer
    Public Property LeftBracket As Char
    Public Property LeftBracket2 As Char
    Public Property RightBracket As Char
    Public Property RightBracket2 As Char

    Public Shadows Event TextChanged As EventHandler(Of TextChangedEventArgs)
    Public Event AutoIndentNeeded As EventHandler(Of AutoIndentEventArgs)

    ''' <summary>The style of each character of Text, Nothing where it has none.</summary>
    Friend ReadOnly CharStyles As New List(Of Style)
    Private OldText As String = ""
    Private Painting As Boolean

    Public Sub GoHome()
        [Select](0, 0)
        ScrollToCaret()
    End Sub

    ''' <summary>The text given before the editor is shown is coloured once it is created.</summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        RaiseEvent TextChanged(Me, New TextChangedEventArgs(New Range(Me, 0, TextLength)))
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        If Painting Then Return

        ' What lies between the common start and the common end of the old and new text changed.
        Dim NewText = Text
        Dim Head = 0, Tail = 0
        Do While Head < Math.Min(OldText.Length, NewText.Length) AndAlso OldText(Head) = NewText(Head)
            Head += 1
        Loop
        Do While Tail < Math.Min(OldText.Length, NewText.Length) - Head AndAlso
                OldText(OldText.Length - 1 - Tail) = NewText(NewText.Length - 1 - Tail)
            Tail += 1
        Loop
        CharStyles.RemoveRange(Head, OldText.Length - Head - Tail)
        CharStyles.InsertRange(Head, New Style(NewText.Length - Head - Tail - 1) {})
        OldText = NewText
        IsChanged = True

        Dim First = If(Head = 0, 0, NewText.LastIndexOf(vbLf, Head - 1) + 1)
        Dim Last = NewText.IndexOf(vbLf, NewText.Length - Tail)
        RaiseEvent TextChanged(Me, New TextChangedEventArgs(New Range(Me, First, If(Last < 0, NewText.Length, Last))))
    End Sub

    ''' <summary>The key whose KeyDown is being handled.</summary>
    Private KeyDownArgs As KeyEventArgs

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        KeyDownArgs = e
        MyBase.OnKeyDown(e)
        KeyDownArgs = Nothing
        If e.KeyCode <> Keys.Enter OrElse e.Handled Then Return

        ' The new line takes the indent of the line that Enter ends, shifted as the handler asks.
        Dim LineStart = GetFirstCharIndexOfCurrentLine()
        Dim Args As New AutoIndentEventArgs(Text.Substring(LineStart, SelectionStart - LineStart), TabLength)
        RaiseEvent AutoIndentNeeded(Me, Args)
        e.SuppressKeyPress = True
        SelectedText = vbLf & Space(Args.LineText.Length - Args.LineText.TrimStart().Length + Args.ShiftNextLines)
    End Sub

    ''' <summary>
    ''' Under Mono a KeyDown handler that pumps messages, as a run does, gets its key's character
    ''' before Mono knows that the handler suppressed it, so it is dropped here.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If KeyDownArgs IsNot Nothing AndAlso KeyDownArgs.SuppressKeyPress Then
            KeyDownArgs = Nothing
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>Shows the characters from First to Last in the colour and font of their styles.</summary>
    Friend Sub PaintStyles(First As Integer, Last As Integer)
        Dim KeepStart = SelectionStart, KeepLength = SelectionLength
        Painting = True
        Dim RunStart = First
        For i = First + 1 To Last
            If i = Last OrElse CharStyles(i) IsNot CharStyles(RunStart) Then
                [Select](RunStart, i - RunStart)
                If CharStyles(RunStart) Is Nothing Then
                    SelectionColor = ForeColor
                    SelectionBackColor = BackColor
                    SelectionFont = Font
                Else
                    CharStyles(RunStart).Apply(Me)
                End If
                RunStart = i
            End If
        Next
        [Select](KeepStart, KeepLength)
        Painting = False
    End Sub
End Class

Public Class TextChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property ChangedRange As Range

    Public Sub New(ChangedRange As Range)
        Me.ChangedRange = ChangedRange
    End Sub
End Class

Public Class AutoIndentEventArgs
    Inherits EventArgs

    Public ReadOnly Property LineText As String
    Public ReadOnly Property TabLength As Integer
    ''' <summary>How many spaces the handler adds to the indent of the new line.</summary>
    Public Property ShiftNextLines As Integer

    Public Sub New(LineText As String, TabLength As Integer)
        Me.LineText = LineText
        Me.TabLength = TabLength
    End Sub
End Class
