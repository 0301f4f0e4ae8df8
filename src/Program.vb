''' <summary>
''' Runs the message loop on a new main form until that form closes.
''' </summary>
Module Program
    Sub Main()
        Application.Run(New frm_Main())
    End Sub
End Module
