''' <summary>
''' A StreamWriter that raises StringWritten with each text that reaches its BaseStream, whether it
''' is written through the writer or straight to BaseStream in UTF-8, as IronPython 3 writes a
''' script's output to the stream that SetOutput is given.
''' </summary>
Public Class EventRaisingStreamWriter
    Inherits System.IO.StreamWriter

    Public Event StringWritten As EventHandler(Of MyEvtArgs(Of String))

    Public Sub New(Target As System.IO.Stream)
        MyBase.New(New ForwardingStream(Target))
        AutoFlush = True
        DirectCast(BaseStream, ForwardingStream).Owner = Me
    End Sub

    Private Sub OnStringWritten(Text As String)
        RaiseEvent StringWritten(Me, New MyEvtArgs(Of String)(Text))
    End Sub

    ''' <summary>Passes what is written on to the target stream and decodes it for the writer's event.</summary>
    Private Class ForwardingStream
        Inherits System.IO.Stream

        Private ReadOnly Target As System.IO.Stream
        Private ReadOnly Decoder As System.Text.Decoder = System.Text.Encoding.UTF8.GetDecoder()
        Public Owner As EventRaisingStreamWriter

        Public Sub New(Target As System.IO.Stream)
            Me.Target = Target
        End Sub

        Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
            Target.Write(buffer, offset, count)
            Dim Chars(System.Text.Encoding.UTF8.GetMaxCharCount(count)) As Char
            Dim Text As New String(Chars, 0, Decoder.GetChars(buffer, offset, count, Chars, 0))
            If Text.Length > 0 Then Owner.OnStringWritten(Text)
        End Sub

        Public Overrides Sub Flush()
            Target.Flush()
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean = False
        Public Overrides ReadOnly Property CanSeek As Boolean = False
        Public Overrides ReadOnly Property CanWrite As Boolean = True

        Public Overrides ReadOnly Property Length As Long
            Get
                Return Target.Length
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return Target.Position
            End Get
            Set(value As Long)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer
            Throw New NotSupportedException()
        End Function

        Public Overrides Function Seek(offset As Long, origin As System.IO.SeekOrigin) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub SetLength(value As Long)
            Throw New NotSupportedException()
        End Sub
    End Class
End Class
