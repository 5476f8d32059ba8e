Namespace My.Resources

    ''' <summary>
    ''' The program's own resources, read from My Project/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New System.Resources.ResourceManager("URLDCode.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property iconUrlDCode_70() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("iconUrlDCode_70"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
