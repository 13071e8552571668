Namespace UI.Forms.Control
    Public Interface IPrintable

        ''' <summary>
        ''' Bitmap holds GDI+ resources, so whoever ends up owning it disposes it.
        ''' </summary>
        Function CreateBitmap() As System.Drawing.Bitmap
    End Interface
End Namespace
