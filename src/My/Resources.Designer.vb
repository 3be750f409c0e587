Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the program's resources in My/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("FeWoPlaner.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property warnung() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warnung"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
