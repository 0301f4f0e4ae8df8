Imports System.IO
Imports System.Reflection
Imports FastColoredTextBoxNS
Imports QuickPy

''' <summary>
''' Drives frm_Main as the program's start creates it, with QuickPy.json kept in a folder of the
''' test's own. The tests share one class so that they run one at a time.
''' </summary>
Public Class frm_MainTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh random folder under the temp path, and xUnit builds a new instance for each test, so
    ''' no two tests share settings or scripts.
    ''' </summary>
    Private ReadOnly ConfigFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly SettingsFile As String = Path.Combine(ConfigFolder, "QuickPy.json")
    Private ReadOnly Form As frm_Main

    ''' <summary>
    ''' The folder and XDG_CONFIG_HOME are set before frm_Main is created: on Unix .NET takes
    ''' Environment.SpecialFolder.ApplicationData from XDG_CONFIG_HOME, and the tests expect
    ''' QuickPy.json to appear in this folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(ConfigFolder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", ConfigFolder)
        Form = New frm_Main()
    End Sub

    ''' <summary>
    ''' The form is disposed before its folder goes, and the recursive delete also removes the
    ''' folders from NewFolder and the scripts the tests save, which all lie inside ConfigFolder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Directory.Delete(ConfigFolder, True)
    End Sub

    ''' <summary>
    ''' Relies on the editor being the first control in PnlTop; with another control order the cast
    ''' throws.
    ''' </summary>
    Private ReadOnly Property Editor As FastColoredTextBox
        Get
            Return CType(Form.PnlTop.Controls(0), FastColoredTextBox)
        End Get
    End Property

    ''' <summary>
    ''' Made inside ConfigFolder so Dispose removes it; its full path is what the tests store as an
    ''' existing search path.
    ''' </summary>
    Private Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(ConfigFolder, Path.GetRandomFileName())).FullName
    End Function

    ''' <summary>
    ''' Replaces the whole settings file; the \r\n are JSON escapes, so ("/a", "/b") is stored as
    ''' one SearchPaths string "/a" CR LF "/b". Tests call this before Form.Show, since the form
    ''' reads the file on showing.
    ''' </summary>
    Private Sub SaveSearchPaths(ParamArray Folders() As String)
        File.WriteAllText(SettingsFile, "{""SearchPaths"": """ & String.Join("\r\n", Folders) & """}")
    End Sub

    ''' <summary>
    ''' OnKeyDown is protected, so it is reached through reflection; Invoke dispatches virtually, so
    ''' the editor's override runs, raising KeyDown for the form's handlers and, for Enter,
    ''' inserting the line break itself, while no KeyPress follows.
    ''' </summary>
    Private Sub PressKey(Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(Editor, {New KeyEventArgs(Key)})
    End Sub

    ''' <summary>Runs Answer on the first open form of type T once a modal loop has shown it.</summary>
    Private Sub WhenShown(Of T As Form)(Answer As Action(Of T))
        ' A WinForms timer ticks only while some message loop runs, so it fires inside the
        ' ShowDialog loop that the next click starts; tests arm it before that click, which does
        ' not return until the form closes.
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  ' The main form is skipped, since with T as Form it would match
                                  ' at once.
                                  Dim Shown = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f IsNot Form)
                                  If Shown Is Nothing Then Return
                                  ' Disposed before Answer runs, so Answer runs once even when it
                                  ' opens a modal loop of its own while this form is still open.
                                  Poll.Dispose()
                                  Answer(Shown)
                              End Sub
        Poll.Start()
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it and makes ShowDialog return that value;
    ''' whichever non-main form shows first gets the answer.
    ''' </summary>
    Private Sub AnswerSaveQuestion(Result As DialogResult)
        WhenShown(Of Form)(Sub(Box) Box.DialogResult = Result)
    End Sub

    ''' <summary>Types the name into the file dialog that opens next and clicks its Open or Save button.</summary>
    Private Sub AnswerFileDialog(FileName As String, ButtonText As String)
        ' Relies on the dialog being a form whose file name box is the first ComboBox with empty
        ' text and whose action button is labelled ButtonText.
        WhenShown(Of Form)(Sub(Dialog)
                               Dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = FileName
                               Dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = ButtonText).PerformClick()
                           End Sub)
    End Sub

    <Fact>
    Sub Start_ShowsMainWindowAndDropsMissingSearchPaths()
        ' One existing and one missing folder, so the file written back on showing should keep
        ' only Kept.
        Dim Kept = NewFolder()
        SaveSearchPaths(Kept, "/no/such/folder")
        Form.Show()

        Assert.Equal("QuickPy IDE - ", Form.Text)
        Assert.Equal({"&File", "Enviroment", "Help"}, Form.MnsMain.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.True(Form.TxbOutput.Visible AndAlso Form.StatusStrip.Visible AndAlso Editor.Visible)
        Dim Saved = File.ReadAllText(SettingsFile)
        Assert.Contains(Kept, Saved)
        Assert.DoesNotContain("/no/such/folder", Saved)
    End Sub

    <Fact>
    Sub Edit_MarksTitleHighlightsAndIndents()
        Form.Show()
        ' Setting Text raises the editor's TextChanged, which marks the title and drives the
        ' highlighting checked below.
        Editor.Text = "# note" & vbLf & "def f(): define" & vbLf & "import sys"

        Assert.EndsWith(" *", Form.Text)
        ' Offsets: 2 lies inside the comment, 7 starts def, 16 starts define, 23 starts import;
        ' define begins with def yet stays uncoloured, so keywords match only as whole words.
        Editor.Select(2, 1)
        Assert.Equal((Color.Green, FontStyle.Italic), (Editor.SelectionColor, Editor.SelectionFont.Style))
        For Each KeywordStart In {7, 23}
            Editor.Select(KeywordStart, 1)
            Assert.Equal(Color.Maroon, Editor.SelectionColor)
        Next
        Editor.Select(16, 1)
        Assert.NotEqual(Color.Maroon, Editor.SelectionColor)

        ' The caret at 15 sits between the colon and the space, so LineText is "def f():" (offsets
        ' 7 to 15); its indent is 0, the handler adds 4 and the space after the caret stays,
        ' giving five spaces before define.
        Editor.Select(15, 0)
        PressKey(Keys.Enter)
        Assert.Equal("# note" & vbLf & "def f():" & vbLf & "     define" & vbLf & "import sys", Editor.Text)
    End Sub

    <Fact>
    Sub Run_ShowsWhatTheScriptPrints()
        Form.Show()
        Editor.Text = "print('a')" & vbLf & "print(2+3)"
        ' The click returns only after the run has ended, so the output is checked straight away;
        ' the printed lines come back ending in CR LF.
        Form.MniRun.PerformClick()

        Assert.Equal("a" & vbCrLf & "5" & vbCrLf, Form.TxbOutput.Text)
        Assert.Matches("^Ready, ran in \d+\.\d\d sec\.$", Form.TslblStatus.Text)

        ' Ctrl+Enter in the editor runs the script too, and adds no line.
        Editor.Text = "print('b')"
        ' Ctrl+Enter has KeyCode Enter; the editor's own Enter handling returns when e.Handled is
        ' set, so the unchanged text shows the form's handler claimed the key.
        PressKey(Keys.Control Or Keys.Enter)
        Assert.Equal("b" & vbCrLf, Form.TxbOutput.Text)
        Assert.Equal("print('b')", Editor.Text)

        ' Ctrl+Enter while a script runs starts no second run.
        Editor.Text = "import time; time.sleep(0.5); print('c')"
        ' Fires 100 ms into a run of about half a second, so it ticks only because the run keeps
        ' pumping messages; a single "c" in the output shows the second press started nothing.
        Dim Press As New Timer With {.Interval = 100}
        AddHandler Press.Tick, Sub()
                                   Press.Dispose()
                                   PressKey(Keys.Control Or Keys.Enter)
                               End Sub
        Press.Start()
        PressKey(Keys.Control Or Keys.Enter)
        Assert.Equal("c" & vbCrLf, Form.TxbOutput.Text)
    End Sub

    <Fact>
    Sub Run_ReportsErrorsAfterTheOutput()
        ' With a search path stored, import lines go before the script, which the line-number
        ' check below depends on.
        SaveSearchPaths(NewFolder())
        Form.Show()

        Editor.Text = "print('before')" & vbLf & "print('unended', end='')" & vbLf & "1/0"
        Form.MniRun.PerformClick()
        ' The error text follows the unended output with no line break between them.
        Assert.StartsWith("before" & vbCrLf & "unendedAttempted to divide by zero", Form.TxbOutput.Text)

        ' The line counts the editor's lines, not the import lines put before them.
        Editor.Text = "x = 1" & vbLf & "def (:"
        Form.MniRun.PerformClick()
        Assert.Contains("Error in line 2", Form.TxbOutput.Text)

        Editor.Text = "print(undefined_name)"
        Form.MniRun.PerformClick()
        Assert.Contains("name 'undefined_name' is not defined", Form.TxbOutput.Text)
    End Sub

    <Fact>
    Sub Cancel_AbortsTheRunningScript()
        Form.Show()
        Editor.Text = "while True: pass"
        Dim EnabledWhileRunning = False
        ' Fires a second into the endless loop, notes whether Cancel is enabled while running and
        ' clicks it; MniRun's click returns only once the abort has ended the run.
        Dim Click As New Timer With {.Interval = 1000}
        AddHandler Click.Tick, Sub()
                                   Click.Dispose()
                                   EnabledWhileRunning = Form.BtnCancel.Enabled
                                   Form.BtnCancel.PerformButtonClick()
                               End Sub
        Click.Start()
        Form.MniRun.PerformClick()

        Assert.True(EnabledWhileRunning)
        ' After the run, Cancel is disabled again and the status reports the run as finished.
        Assert.False(Form.BtnCancel.Enabled)
        Assert.StartsWith("Ready, ran in ", Form.TslblStatus.Text)
    End Sub

    <Fact>
    Sub ConfigureImportPaths_StoresEditedFoldersForImports()
        Dim Saved = NewFolder(), Modules = NewFolder()
        File.WriteAllText(Path.Combine(Modules, "mymod.py"), "X = 42")
        SaveSearchPaths(Saved)
        Form.Show()

        ' Cancelling the dialog must leave the stored folders as they were.
        WhenShown(Of frm_ImportPaths_Edit)(Sub(Dialog)
                                               Assert.Equal(Saved, Dialog.SearchPaths.Trim())
                                               Dialog.CancelButton.PerformClick()
                                           End Sub)
        Form.MniConfigureImportPaths.PerformClick()
        Assert.Contains(Saved, File.ReadAllText(SettingsFile))

        WhenShown(Of frm_ImportPaths_Edit)(Sub(Dialog)
                                               ' A folder may end in a backslash, as a drive root does.
                                               Dialog.SearchPaths = Modules & "\" & vbLf & "/no/such/folder"
                                               Dialog.OkButton.PerformClick()
                                           End Sub)
        ' OK keeps only folders that exist: Saved is replaced and the missing folder dropped.
        Form.MniConfigureImportPaths.PerformClick()
        Dim Stored = File.ReadAllText(SettingsFile)
        Assert.Contains(Modules, Stored)
        Assert.DoesNotContain(Saved, Stored)
        Assert.DoesNotContain("/no/such/folder", Stored)

        ' The import can resolve only through the stored Modules folder.
        Editor.Text = "import mymod" & vbLf & "print(mymod.X)"
        Form.MniRun.PerformClick()
        Assert.Equal("42" & vbCrLf, Form.TxbOutput.Text)
    End Sub

    <Fact>
    Sub NewAndQuit_AskBeforeDroppingChanges()
        Form.Show()
        Editor.Text = "x = 1"
        Form.TxbOutput.Text = "old output"

        ' Cancel keeps the text for New and, for Exit, the window.
        AnswerSaveQuestion(DialogResult.Cancel)
        Form.MniNew.PerformClick()
        Assert.Equal("x = 1", Editor.Text)

        AnswerSaveQuestion(DialogResult.Cancel)
        Form.MniExit.PerformClick()
        Assert.True(Form.Visible)

        ' No drops the changes, so New empties editor, output and title.
        AnswerSaveQuestion(DialogResult.No)
        Form.MniNew.PerformClick()
        Assert.Equal(("", "", "QuickPy IDE - "), (Editor.Text, Form.TxbOutput.Text, Form.Text))

        ' No answer is armed, so Exit must close without asking once New has cleared the change
        ' mark.
        Form.MniExit.PerformClick()
        Assert.False(Form.Visible)
    End Sub

    <Fact>
    Sub SaveAndOpen_WriteAndLoadTheScript()
        Dim Script = Path.Combine(ConfigFolder, "script.py")
        Form.Show()

        ' A new document goes to Save As.
        Editor.Text = "print(1)"
        ' Armed before the click, which blocks in the dialog's modal loop.
        AnswerFileDialog(Script, "Save")
        Form.MniSave.PerformClick()
        Assert.Equal(("print(1)", "QuickPy IDE - " & Script), (File.ReadAllText(Script), Form.Text))

        Editor.Text = "print(2)"
        ' The document now has a path, so this save writes without a dialog.
        Form.MniSave.PerformClick()
        Assert.Equal(("print(2)", "QuickPy IDE - " & Script), (File.ReadAllText(Script), Form.Text))

        ' Open first asks whether to save the changes.
        Editor.Text = "print(3)"
        ' The file dialog answer is armed inside the question's answer so it waits for the dialog
        ' that Open shows after No; the unsaved print(3) is lost and the saved text reloads.
        WhenShown(Of Form)(Sub(Question)
                               AnswerFileDialog(Script, "Open")
                               Question.DialogResult = DialogResult.No
                           End Sub)
        Form.MniOpen.PerformClick()
        Assert.Equal(("print(2)", "QuickPy IDE - " & Script), (Editor.Text, Form.Text))
    End Sub

    <Fact>
    Sub New_KeepsTheTextWhenSavingFails()
        Form.Show()
        ' /proc/version can be read but not written, so it becomes the current file and the save
        ' that Yes asks for fails.
        AnswerFileDialog("/proc/version", "Open")
        Form.MniOpen.PerformClick()
        Editor.Text = "changed"

        AnswerSaveQuestion(DialogResult.Yes)
        Form.MniNew.PerformClick()
        Assert.Equal("changed", Editor.Text)
    End Sub

    <Fact>
    Sub About_OpensAndCloses()
        Form.Show()
        Dim Shown = ""
        ' Joins the name and version labels, so the pattern checks the version text that frm_About
        ' sets on load.
        WhenShown(Of frm_About)(Sub(About)
                                    Shown = About.NameLabel.Text & " " & About.VersionLabel.Text
                                    About.OkButton.PerformClick()
                                End Sub)
        Form.MniAbout.PerformClick()
        Assert.Matches("^QuickPy IDE Version \d", Shown)
    End Sub

    <Fact>
    Sub ClearOutput_EmptiesTheOutputBox()
        Form.Show()
        Form.TxbOutput.Text = "old output"
        Assert.Same(Form.CmsOutput, Form.TxbOutput.ContextMenuStrip)
        Form.MniClearOutput.PerformClick()
        Assert.Equal("", Form.TxbOutput.Text)
    End Sub
End Class
