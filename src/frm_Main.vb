' Hosts a Python editor with syntax coloring and runs its text through an IronPython engine on a
' worker thread. Import search paths live in a JSON settings file under the application data
' folder. Before each run they are pruned to existing folders, saved, and turned into
' sys.path.append lines that are put in front of the script. The number of those lines is
' subtracted from syntax error line numbers. Script output goes through an event-raising writer
' into a shared string, which the UI thread copies to the output box once the worker ends, and the
' file commands share one save prompt that can cancel them.
Imports System.Threading
Imports Microsoft.Scripting.Hosting
Imports Microsoft.Scripting
Imports IronPython
Imports IronPython.Hosting
Imports IronPython.Runtime
Imports System.Text.RegularExpressions
Imports FastColoredTextBoxNS
Imports MKNetLib

Public Class frm_Main

    ''' <summary>
    ''' Backing field for the file name; an empty value means the text has never been saved, so
    ''' Save_File falls through to Save As.
    ''' </summary>
    Dim sys_Filename_ As String = ""

    Private Property sys_Filename() As String
        Get
            Return sys_Filename_
        End Get
        Set(ByVal value As String)
            sys_Filename_ = value

            Me.Text = "QuickPy IDE - " & sys_Filename_ & IIf(fctb.IsChanged, " *", "")
        End Set
    End Property

    Private Sub Update_Titel()
        Me.Text = "QuickPy IDE - " & sys_Filename_ & IIf(fctb.IsChanged, " *", "")
    End Sub

    ' Speicher für die Python-Einstellungen
    Dim sys_Settings As New cls_MKSettings()


    ' Styles to highlight Syntax:
    Dim style_Keywords As New TextStyle(Brushes.Maroon, Nothing, FontStyle.Regular)
    Dim style_Comments As New TextStyle(Brushes.Green, Nothing, FontStyle.Italic)

    '#################################################################################
    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Settings must be loaded before adjust_Paths reads SearchPaths from them.
        sys_Settings.Load_Immediately(cls_MKFileSupport.Get_SpecialFolder(System.Environment.SpecialFolder.ApplicationData) & "\QuickPy.json")


        '+++ adjust current import paths +++
        adjust_Paths()

    End Sub

    ''' <summary>
    ''' Splits the stored value at vbCr and trims each piece, which also strips the vbLf left by
    ''' vbCrLf. It keeps only existing directories, joins them with vbNewLine, and saves at once.
    ''' Example: "C:\a" &amp; vbCrLf &amp; "C:\gone" &amp; vbCrLf becomes "C:\a" &amp; vbCrLf. An
    ''' empty value yields one empty piece, which fails Directory.Exists, so the result stays empty.
    ''' </summary>
    Sub adjust_Paths()
        Dim arSearchPaths(), sline As String

        ' check root folders and remove non extistant
        arSearchPaths = cls_MKTypeConverter.NZ(sys_Settings.GetValue("SearchPaths"), "").Split(vbCr)

        Dim _Pad As String = ""
        For Each sline In arSearchPaths
            If IO.Directory.Exists(sline.Trim()) = True Then
                _Pad &= sline.Trim() & vbNewLine
            End If
        Next sline

        ' set values in object
        sys_Settings.SetValue("SearchPaths", _Pad)

        ' call save Method
        sys_Settings.Save_Immediately(cls_MKFileSupport.Get_SpecialFolder(System.Environment.SpecialFolder.ApplicationData) & "\QuickPy.json")

    End Sub

    ''' <summary>
    ''' Builds the Python prefix from the stored paths; values of two characters or fewer produce an
    ''' empty prefix.
    ''' </summary>
    Private Function System_Paths() As String
        Dim sline As String
        Dim result As String
        Dim arSearchPaths() As String
        Dim sPaths As String

        result = ""
        sPaths = cls_MKTypeConverter.NZ(sys_Settings.GetValue("SearchPaths"), "")


        If sPaths.Length > 2 Then
            arSearchPaths = sPaths.Split(vbCr)

            result &= vbNewLine & "# +++ examine paths +++" & vbNewLine & vbNewLine
            result &= "import sys" & vbNewLine

            For Each sline In arSearchPaths
                If IO.Directory.Exists(sline.Trim()) = True Then
                    ' Doubled backslashes keep Windows paths, also one that ends in a backslash
                    ' such as a drive root, from being read as escapes.
                    result &= "sys.path.append(""" & sline.Trim().Replace("\", "\\") & """)" & vbNewLine
                End If
            Next sline

            result &= vbNewLine
            Return result

        Else
            Return ""

        End If

    End Function

    ''' <summary>
    ''' Appended on the worker thread through sw_StringWritten and read by the UI thread only after
    ''' the worker has ended.
    ''' </summary>
    Dim sys_FuncOutput As String

    ''' <summary>
    ''' Runs on the thread that writes to the stream, which is the worker running Execute_Me.
    ''' </summary>
    Private Sub sw_StringWritten(ByVal sender As Object, ByVal e As MyEvtArgs(Of String))
        sys_FuncOutput &= e.Value
    End Sub


    ''' <summary>
    ''' These three fields pass data between cmd_Execute and Execute_Me: code and prefix length go
    ''' in, the status text comes out.
    ''' </summary>
    Dim sys_Code As String
    Dim sys_OrgCommandCount As Integer = 0
    Dim sys_SummaryText As String

    ''' <summary>
    ''' Disables the menu, which also blocks Ctrl+Enter, then starts the worker. While it is alive,
    ''' this method pumps messages with DoEvents so the Cancel button can be clicked.
    ''' </summary>
    Private Sub cmd_Execute()
        Dim worker As Thread

        Me.MnsMain.Enabled = False
        Me.TslblStatus.Text = "Executing ..."
        Me.BtnCancel.Enabled = True

        '+++ adjust current import paths +++
        adjust_Paths()

        TxbOutput.Clear()
        ' Counts prefix lines for error numbering; an empty prefix splits into one piece, giving
        ' 0, and the C:\a example gives 7 pieces, so 6.
        sys_OrgCommandCount = Math.Max(0, System_Paths.Split(vbCr).Length - 1)
        ' Reset before starting, so a cancel from an earlier run does not abort this one.
        sys_Cancelled = False
        sys_FuncOutput = ""
        sys_Code = System_Paths() & fctb.Text

        ' Multithreading
        worker = New Thread(AddressOf Execute_Me)
        worker.Start()

        Do While worker.IsAlive
            Application.DoEvents()
            ' The flag stays set, so Abort is called on every loop pass until the thread is no
            ' longer alive.
            If sys_Cancelled = True Then
                worker.Abort()
            End If
        Loop

        ' copy result to textbox
        TxbOutput.Text = sys_FuncOutput

        Me.TslblStatus.Text = sys_SummaryText
        Me.BtnCancel.Enabled = False
        Me.MnsMain.Enabled = True


    End Sub

    ''' <summary>
    ''' Runs on the worker thread. A fresh engine is created per run, so no Python state carries
    ''' over between runs.
    ''' </summary>
    Private Sub Execute_Me()

        Dim engine As ScriptEngine
        Dim Output As System.IO.MemoryStream
        Dim sw As EventRaisingStreamWriter
        Dim dateStart As DateTime
        Dim dateEnd As DateTime

        ' set environment
        engine = Python.CreateEngine()

        ' prepare for threadstream
        Output = New System.IO.MemoryStream()
        sw = New EventRaisingStreamWriter(Output)
        AddHandler sw.StringWritten, AddressOf sw_StringWritten

        ' set IO Steering: IronPython 3 writes the script's output to the stream, so it gets the
        ' writer's own stream, which raises StringWritten with what is written.
        engine.Runtime.IO.SetOutput(sw.BaseStream, sw)


        ' start Stopwatch
        dateStart = DateTime.Now


        ' execute
        Try
            Try
                engine.Execute(sys_Code)
            Finally
                ' IronPython 3 buffers a line that is not ended; shutting the runtime down writes it
                ' out before any error text is added.
                engine.Runtime.Shutdown()
            End Try

        Catch excSyntax As Microsoft.Scripting.SyntaxErrorException
            sys_FuncOutput = sys_FuncOutput & vbNewLine & "Error in line " & (excSyntax.Line - sys_OrgCommandCount) & vbNewLine
            sys_FuncOutput &= excSyntax.Message
        Catch exc1 As IronPython.Runtime.UnboundNameException
            ' Both exception branches append only the message text, with no trace.
            sys_FuncOutput &= exc1.Message & vbNewLine
        Catch exc As System.Exception
            sys_FuncOutput &= exc.Message & vbNewLine
        Finally
            ' stop watch
            dateEnd = DateTime.Now
            ' Set in Finally, so the status text also appears after an error; 1.234 seconds shows
            ' as "1.23".
            sys_SummaryText = "Ready, ran in " & dateEnd.Subtract(dateStart).TotalSeconds.ToString("F2") & " sec."
        End Try

    End Sub


    Private Sub fctb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles fctb.KeyDown
        ' Ctrl+Enter runs the script. SuppressKeyPress keeps the newline out of the editor. While a
        ' script runs the menu is disabled, and the key starts no second run.
        Select Case e.Control
            Case True
                Select Case e.KeyCode
                    Case Keys.Enter
                        e.SuppressKeyPress = True
                        ' Runs only when the menu is enabled.
                        If Me.MnsMain.Enabled Then cmd_Execute()

                End Select
        End Select
    End Sub

    Private Sub mni_Exit_Click(sender As System.Object, e As System.EventArgs) Handles MniExit.Click
        Me.Close()
    End Sub

    Private Sub mni_Open_Click(sender As System.Object, e As System.EventArgs) Handles MniOpen.Click
        Dim sFilename As String

        ' Like New and Close, Open first offers to save the changes.
        If Check_on_Save() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Only a path that exists loads; any other return leaves the editor and file name
        ' unchanged.
        sFilename = cls_MKFileSupport.OpenFile("Py-Files", ".py", 0, "", "")

        If System.IO.File.Exists(sFilename) Then
            ' set text
            sys_Filename = sFilename
            fctb.Text = cls_MKFileSupport.GetFileContents(sFilename, "")
            ' Assigning Text fires TextChanged, which marks the title changed; resetting IsChanged
            ' and then calling Update_Titel clears the asterisk.
            fctb.IsChanged = False

            ' reset edit position
            fctb.GoHome()

            ' update Title
            Update_Titel()
        End If
    End Sub

    '+++ determined how to save a File +++
    Private Function Save_File() As Boolean
        Dim obj_Result = False

        ' An empty or deleted file name fails File.Exists, so the user is sent to Save As instead
        ' of writing to a missing path.
        If System.IO.File.Exists(sys_Filename) Then
            obj_Result = cls_MKFileSupport.SaveTextToFile(fctb.Text, sys_Filename, "")

            If obj_Result Then
                fctb.IsChanged = False

                ' update Title
                Update_Titel()

            End If

        Else
            Return Save_File_As()

        End If

        Return obj_Result

    End Function

    Private Function Save_File_As() As Boolean
        Dim sFilename As String
        Dim iOutcome As Boolean

        iOutcome = False

        ' An empty name means nothing is written and False is returned; the title is refreshed
        ' whether or not the write succeeds.
        sFilename = cls_MKFileSupport.SaveFile("Py-Files", ".py", 0, "", "")

        If sFilename.Length > 0 Then
            iOutcome = cls_MKFileSupport.SaveTextToFile(fctb.Text, sFilename, "")

            If iOutcome Then
                sys_Filename = sFilename
                fctb.IsChanged = False

                ' update Title
                Update_Titel()

            Else
                ' update Title
                Update_Titel()

            End If

        End If

        Return iOutcome
    End Function

    Private Function mni_Save_Click(sender As System.Object, e As System.EventArgs) As Boolean Handles MniSave.Click
        Return Save_File()
    End Function

    Private Function mni_SaveAs_Click(sender As System.Object, e As System.EventArgs) As Boolean Handles MniSaveAs.Click
        Return Save_File_As()
    End Function


    Private Sub fctb_AutoIndentNeeded(sender As Object, e As AutoIndentEventArgs) Handles fctb.AutoIndentNeeded
        ' The empty check keeps the index below from becoming -1. A line such as "def f():" ends
        ' in a colon after trimming, so the next lines shift by one tab width.
        If Not e.LineText.Trim().Length = 0 Then
            If e.LineText.Trim()(e.LineText.Trim().Length - 1) = ":" Then
                e.ShiftNextLines = e.TabLength
                Return
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only the changed range is restyled. Each style is cleared first, so text that no longer
    ''' matches loses its color.
    ''' </summary>
    Private Sub fctb_TextChanged(sender As Object, e As FastColoredTextBoxNS.TextChangedEventArgs) Handles fctb.TextChanged

        ' update Title
        Update_Titel()

        ' comment highlighting
        e.ChangedRange.ClearStyle(style_Comments)
        ' Multiline lets $ match at each line end, so every run from # to the end of its line is
        ' colored.
        e.ChangedRange.SetStyle(style_Comments, "#.*$", RegexOptions.Multiline)

        ' keyword highlighting
        e.ChangedRange.ClearStyle(style_Keywords)
        ' Only def and import get keyword coloring.
        e.ChangedRange.SetStyle(style_Keywords, "\bdef\b")
        e.ChangedRange.SetStyle(style_Keywords, "\bimport\b")

    End Sub

    Private Sub mni_About_Click(sender As System.Object, e As System.EventArgs) Handles MniAbout.Click
        Dim frmAbout As New frm_About

        frmAbout.ShowDialog()
    End Sub

    Private Function Check_on_Save() As DialogResult
        ' Unchanged text returns OK, so callers go ahead without asking.
        If fctb.IsChanged Then
            ' ask to save
            Dim v = MsgBox("Save file?", MsgBoxStyle.YesNoCancel)

            Select Case v
                Case MsgBoxResult.Yes
                    If Save_File() = False Then
                        Return Windows.Forms.DialogResult.Cancel
                    End If
            End Select

            ' MsgBoxResult values equal the matching DialogResult values, so callers can compare
            ' against DialogResult.Cancel. No discards the changes, and a failed save after Yes
            ' turns into Cancel.
            Return v

        Else
            Return Windows.Forms.DialogResult.OK
        End If
    End Function

    Private Sub frm_Main_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Select Case Check_on_Save()
            Case Windows.Forms.DialogResult.Cancel
                ' Keeps the form open when the user cancels the prompt or the save fails.
                e.Cancel = True
        End Select

    End Sub

    Private Sub mni_ConfigureImportPaths_Click(sender As System.Object, e As System.EventArgs) Handles MniConfigureImportPaths.Click
        Dim iOutcome As DialogResult
        ' Prunes first, so the dialog only lists existing folders, and prunes again after OK, so
        ' newly entered folders that do not exist are dropped before saving.
        adjust_Paths()
        Dim f As New frm_ImportPaths_Edit(cls_MKTypeConverter.NZ(sys_Settings.GetValue("SearchPaths"), ""))
        iOutcome = f.ShowDialog()

        If iOutcome = Windows.Forms.DialogResult.OK Then
            sys_Settings.SetValue("SearchPaths", f.SearchPaths)
            adjust_Paths()

        End If

    End Sub

    Private Sub mni_New_Click(sender As System.Object, e As System.EventArgs) Handles MniNew.Click
        If Check_on_Save() = Windows.Forms.DialogResult.Cancel Then
            ' any action cancelled
            Exit Sub

        End If

        ' Clearing the name makes the next Save open Save As.
        sys_Filename = ""

        fctb.Clear()
        TxbOutput.Clear()

        fctb.IsChanged = False

        Update_Titel()
    End Sub

    Private Sub mni_Clear_Output_Click(sender As System.Object, e As System.EventArgs) Handles MniClearOutput.Click
        TxbOutput.Clear()
    End Sub

    Private Sub mni_Run_Click(sender As System.Object, e As System.EventArgs) Handles MniRun.Click
        cmd_Execute()
    End Sub


    ''' <summary>
    ''' Set on the UI thread during the DoEvents loop and read by that loop in cmd_Execute.
    ''' </summary>
    Dim sys_Cancelled As Boolean = False

    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.ButtonClick
        sys_Cancelled = True


    End Sub
End Class
