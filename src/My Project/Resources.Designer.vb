' The project's own resources: the legend images PFT00 to PFT14 that file_read shows for each
' plant type (PFT00 for any other type). Each is stored in Resources.resx as the bytes of a PNG.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetImage(ByVal name As String) As System.Drawing.Bitmap
            ' A copy: under Mono a bitmap still read from its stream does not paint in a PictureBox.
            Using stream As New System.IO.MemoryStream(CType(ResourceManager.GetObject(name), Byte())), image As New System.Drawing.Bitmap(stream)
                Return New System.Drawing.Bitmap(image)
            End Using
        End Function

        Friend ReadOnly Property PFT00() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT00")
            End Get
        End Property

        Friend ReadOnly Property PFT01() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT01")
            End Get
        End Property

        Friend ReadOnly Property PFT02() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT02")
            End Get
        End Property

        Friend ReadOnly Property PFT03() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT03")
            End Get
        End Property

        Friend ReadOnly Property PFT04() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT04")
            End Get
        End Property

        Friend ReadOnly Property PFT05() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT05")
            End Get
        End Property

        Friend ReadOnly Property PFT06() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT06")
            End Get
        End Property

        Friend ReadOnly Property PFT07() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT07")
            End Get
        End Property

        Friend ReadOnly Property PFT08() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT08")
            End Get
        End Property

        Friend ReadOnly Property PFT09() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT09")
            End Get
        End Property

        Friend ReadOnly Property PFT10() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT10")
            End Get
        End Property

        Friend ReadOnly Property PFT11() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT11")
            End Get
        End Property

        Friend ReadOnly Property PFT12() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT12")
            End Get
        End Property

        Friend ReadOnly Property PFT13() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT13")
            End Get
        End Property

        Friend ReadOnly Property PFT14() As System.Drawing.Bitmap
            Get
                Return GetImage("PFT14")
            End Get
        End Property
    End Module

End Namespace
