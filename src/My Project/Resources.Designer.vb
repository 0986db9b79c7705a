Namespace My.Resources

    'The images of MainForm's buttons, read from Resources.resx.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SerialProgrammer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property to_num_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_num_1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_num_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_num_2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_num_3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_num_3"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_num_4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_num_4"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_num_5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_num_5"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
