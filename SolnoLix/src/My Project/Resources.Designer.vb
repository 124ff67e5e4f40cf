Namespace My.Resources

    'The toolbar images of Form1 (blank placeholders in Resources/).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SolnoLix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Undo_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Redo_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Redo_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cut_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paste_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddRow_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddRow_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteTableRow_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteTableRow_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Upload_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Upload_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Download_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Download_16x"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DomainType_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DomainType_16x"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
