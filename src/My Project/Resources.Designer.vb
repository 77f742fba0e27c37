Namespace My.Resources

    ''' <summary>The plug-in's strings and images (My Project\Resources.resx).</summary>
    Friend Module Resources

        Private ReadOnly m_manager As New Global.System.Resources.ResourceManager("GarlaRen.Resources", GetType(Resources).Assembly)

        ''' <summary>The filter box's placeholder text.</summary>
        Friend ReadOnly Property strFilterBox As String
            Get
                Return m_manager.GetString("strFilterBox")
            End Get
        End Property

        Friend ReadOnly Property blank As Global.System.Drawing.Bitmap
            Get
                Return CType(m_manager.GetObject("blank"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property i_del As Global.System.Drawing.Bitmap
            Get
                Return CType(m_manager.GetObject("i_del"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property i_edit As Global.System.Drawing.Bitmap
            Get
                Return CType(m_manager.GetObject("i_edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
