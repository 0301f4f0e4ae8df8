''' <summary>
''' Event arguments carrying one value of type T, set only through the constructor and read-only to
''' handlers.
''' </summary>
Public Class MyEvtArgs(Of T)
    Inherits EventArgs

    Private _value As T

    Public Sub New(value As T)
        Me.Value = value
    End Sub

    Public Property Value As T
        Get
            Return _value
        End Get
        Private Set(value As T)
            _value = value
        End Set
    End Property
End Class
