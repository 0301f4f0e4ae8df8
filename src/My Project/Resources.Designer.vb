Namespace My.Resources

    ''' <summary>The menu and status strip images kept in Resources.resx.</summary>
    Friend Module Resources
        Private ReadOnly ResourceManager As New System.Resources.ResourceManager("QuickPy.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property page_white As Bitmap = CType(ResourceManager.GetObject("page_white"), Bitmap)
        Friend ReadOnly Property folder As Bitmap = CType(ResourceManager.GetObject("folder"), Bitmap)
        Friend ReadOnly Property disk As Bitmap = CType(ResourceManager.GetObject("disk"), Bitmap)
        Friend ReadOnly Property door_out As Bitmap = CType(ResourceManager.GetObject("door_out"), Bitmap)
        Friend ReadOnly Property control_play_blue As Bitmap = CType(ResourceManager.GetObject("control_play_blue"), Bitmap)
        Friend ReadOnly Property cog As Bitmap = CType(ResourceManager.GetObject("cog"), Bitmap)
        Friend ReadOnly Property information As Bitmap = CType(ResourceManager.GetObject("information"), Bitmap)
        Friend ReadOnly Property cancel As Bitmap = CType(ResourceManager.GetObject("cancel"), Bitmap)
    End Module
End Namespace
