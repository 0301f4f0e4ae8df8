' Stand-in for MKNetLib's cls_MKFileSupport (the maker's library, not served by NuGet): the file
' dialogs and text file access that QuickPy calls.

Public Class cls_MKFileSupport

    Public Shared Function Get_SpecialFolder(Folder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(Folder)
    End Function

    ''' <summary>
    ''' Asks for a file to open, offering files named *Extension as FilterName, and returns its path,
    ''' or "" when cancelled.
    ''' </summary>
    Public Shared Function OpenFile(FilterName As String, Extension As String, FilterIndex As Integer,
                                    InitialDirectory As String, Title As String) As String
        Return AskFileName(New OpenFileDialog(), FilterName, Extension, FilterIndex, InitialDirectory, Title)
    End Function

    ''' <summary>As OpenFile, with a dialog that asks where to save.</summary>
    Public Shared Function SaveFile(FilterName As String, Extension As String, FilterIndex As Integer,
                                    InitialDirectory As String, Title As String) As String
        Return AskFileName(New SaveFileDialog(), FilterName, Extension, FilterIndex, InitialDirectory, Title)
    End Function

    Private Shared Function AskFileName(Dialog As FileDialog, FilterName As String, Extension As String,
                                        FilterIndex As Integer, InitialDirectory As String, Title As String) As String
        Using Dialog
            Dialog.Filter = FilterName & " (*" & Extension & ")|*" & Extension
            Dialog.DefaultExt = Extension
            Dialog.FilterIndex = FilterIndex
            Dialog.InitialDirectory = InitialDirectory
            Dialog.Title = Title
            If Dialog.ShowDialog() = DialogResult.OK Then Return Dialog.FileName
            Return ""
        End Using
    End Function

    ''' <summary>Returns the file's text, read in the named encoding ("" for UTF-8).</summary>
    Public Shared Function GetFileContents(Path As String, EncodingName As String) As String
        Return IO.File.ReadAllText(Path, GetEncoding(EncodingName))
    End Function

    ''' <summary>Writes the text to the file in the named encoding ("" for UTF-8); True on success.</summary>
    Public Shared Function SaveTextToFile(Text As String, Path As String, EncodingName As String) As Boolean
        Try
            IO.File.WriteAllText(Path, Text, GetEncoding(EncodingName))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function GetEncoding(EncodingName As String) As Text.Encoding
        Return If(EncodingName = "", New Text.UTF8Encoding(False), Text.Encoding.GetEncoding(EncodingName))
    End Function
End Class

Public Class cls_MKTypeConverter
    ''' <summary>Returns DefaultValue where Value is Nothing or DBNull, else Value.</summary>
    Public Shared Function NZ(Value As Object, DefaultValue As Object) As Object
        If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DefaultValue
        Return Value
    End Function
End Class
