' Stand-in for MKNetLib, the maker's WinForms library (not served by NuGet): the base form and
' the plain WinForms controls that QuickPy's designers use, each with its tooltip as TipText.

Public Class frm_MKBaseform
    Inherits Form
End Class

Friend Module TipSupport
    Friend ReadOnly Tips As New ToolTip()
End Module

Public Class ctl_MKLabel
    Inherits Label

    Public Property TipText As String
        Get
            Return Tips.GetToolTip(Me)
        End Get
        Set(value As String)
            Tips.SetToolTip(Me, value)
        End Set
    End Property
End Class

Public Class ctl_MKTextBox
    Inherits TextBox

    ''' <summary>Under Mono the box's own edit menu is shown ahead of its ContextMenuStrip; this drops it.</summary>
    Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
        ContextMenu = Nothing
        MyBase.OnContextMenuStripChanged(e)
    End Sub

    ''' <summary>
    ''' The text with Windows line breaks, which QuickPy splits on vbCr; under Mono a line typed into
    ''' the box ends in a bare line feed.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return System.Text.RegularExpressions.Regex.Replace(MyBase.Text, "(?<!\r)\n", vbCrLf)
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Property TipText As String
        Get
            Return Tips.GetToolTip(Me)
        End Get
        Set(value As String)
            Tips.SetToolTip(Me, value)
        End Set
    End Property
End Class

Public Class ctl_MKButton
    Inherits Button

    Public Property TipText As String
        Get
            Return Tips.GetToolTip(Me)
        End Get
        Set(value As String)
            Tips.SetToolTip(Me, value)
        End Set
    End Property
End Class

Public Class ctl_MKPanel
    Inherits Panel

    Public Property TipText As String
        Get
            Return Tips.GetToolTip(Me)
        End Get
        Set(value As String)
            Tips.SetToolTip(Me, value)
        End Set
    End Property
End Class

Public Class ctl_MKSplitter
    Inherits Splitter

    Public Sub New(Container As ComponentModel.IContainer)
        Container.Add(Me)
    End Sub

    Public Property TipText As String
        Get
            Return Tips.GetToolTip(Me)
        End Get
        Set(value As String)
            Tips.SetToolTip(Me, value)
        End Set
    End Property
End Class

Public Class ctl_MKStatusStrip
    Inherits StatusStrip

    Public Sub New(Container As ComponentModel.IContainer)
        Container.Add(Me)
    End Sub
End Class
