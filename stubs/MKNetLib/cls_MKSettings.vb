' Stand-in for MKNetLib's cls_MKSettings (the maker's library, not served by NuGet): named values
' kept in a JSON file, read and written through Newtonsoft.Json.
Imports Newtonsoft.Json

Public Class cls_MKSettings
    Private Values As New Dictionary(Of String, Object)

    ''' <summary>Reads the values saved in the file; without the file there are none.</summary>
    Public Sub Load_Immediately(Path As String)
        If IO.File.Exists(Path) Then
            Values = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(IO.File.ReadAllText(Path))
        End If
    End Sub

    ''' <summary>Writes all values to the file and returns whether that succeeded.</summary>
    Public Function Save_Immediately(Path As String) As Boolean
        Try
            IO.File.WriteAllText(Path, JsonConvert.SerializeObject(Values, Formatting.Indented))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Returns the named value, or Nothing when none is stored.</summary>
    Public Function GetValue(Name As String) As Object
        Dim Value As Object = Nothing
        Values.TryGetValue(Name, Value)
        Return Value
    End Function

    Public Sub SetValue(Name As String, Value As Object)
        Values(Name) = Value
    End Sub
End Class
