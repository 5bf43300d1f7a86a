Namespace My.Resources

    ''' <summary>
    ''' Reads the project's resources from My Project/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Reticule.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The form's white background, a blank placeholder: white is the TransparencyKey.
        ''' </summary>
        Friend ReadOnly Property blanc() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blanc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
