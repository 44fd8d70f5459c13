Namespace My.Resources
    ''' <summary>The images of My Project\Resources.resx (blank placeholders).</summary>
    Friend Module Resources
        Private _resourceManager As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If _resourceManager Is Nothing Then
                    _resourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return _resourceManager
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property SharedResource01() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource01")
            End Get
        End Property
        Friend ReadOnly Property SharedResource02() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource02")
            End Get
        End Property
        Friend ReadOnly Property SharedResource03() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource03")
            End Get
        End Property
        Friend ReadOnly Property SharedResource04() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource04")
            End Get
        End Property
        Friend ReadOnly Property SharedResource05() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource05")
            End Get
        End Property
        Friend ReadOnly Property SharedResource06() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource06")
            End Get
        End Property
        Friend ReadOnly Property SharedResource07() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource07")
            End Get
        End Property
        Friend ReadOnly Property SharedResource08() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource08")
            End Get
        End Property
        Friend ReadOnly Property SharedResource09() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource09")
            End Get
        End Property
        Friend ReadOnly Property SharedResource10() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource10")
            End Get
        End Property
        Friend ReadOnly Property SharedResource11() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource11")
            End Get
        End Property
        Friend ReadOnly Property SharedResource12() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SharedResource12")
            End Get
        End Property
    End Module
End Namespace
