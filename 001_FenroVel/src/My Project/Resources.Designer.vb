Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx, read through one ResourceManager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property AddNew_New() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("AddNew_New")
            End Get
        End Property

        Friend ReadOnly Property SaveAs_New() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("SaveAs_New")
            End Get
        End Property

        Friend ReadOnly Property Delete_32() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Delete_32")
            End Get
        End Property

        Friend ReadOnly Property PreSymbol() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("PreSymbol")
            End Get
        End Property

        Friend ReadOnly Property NextSymbol() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("NextSymbol")
            End Get
        End Property

        Friend ReadOnly Property Link() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Link")
            End Get
        End Property

        Friend ReadOnly Property Expand() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Expand")
            End Get
        End Property

        Friend ReadOnly Property collapse_16() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("collapse_16")
            End Get
        End Property

        Friend ReadOnly Property Open_standing_folder() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Open_standing_folder")
            End Get
        End Property

        Friend ReadOnly Property Closed_standing_folder_64_32_24_16() As Global.System.Drawing.Bitmap
            Get
                Return GetBitmap("Closed_standing_folder_64_32_24_16")
            End Get
        End Property
    End Module
End Namespace
