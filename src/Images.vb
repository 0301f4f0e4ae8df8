Namespace Global.Payload

    ''' <summary>The menu and status strip images kept in Images.resx.</summary>
    Friend Module Images
        Private ReadOnly Resources As New System.Resources.ResourceManager("QuickPy.Images", GetType(Images).Assembly)

        Friend ReadOnly Property page_white As Bitmap = CType(Resources.GetObject("page_white"), Bitmap)
        Friend ReadOnly Property folder As Bitmap = CType(Resources.GetObject("folder"), Bitmap)
        Friend ReadOnly Property disk As Bitmap = CType(Resources.GetObject("disk"), Bitmap)
        Friend ReadOnly Property door_out As Bitmap = CType(Resources.GetObject("door_out"), Bitmap)
        Friend ReadOnly Property control_play_blue As Bitmap = CType(Resources.GetObject("control_play_blue"), Bitmap)
        Friend ReadOnly Property cog As Bitmap = CType(Resources.GetObject("cog"), Bitmap)
        Friend ReadOnly Property information As Bitmap = CType(Resources.GetObject("information"), Bitmap)
        Friend ReadOnly Property cancel As Bitmap = CType(Resources.GetObject("cancel"), Bitmap)
    End Module
End Namespace
