' Builds a copy of a font at another size, keeping its family, style, unit and GDI settings;
' AddSize adds to the current size.
Namespace Extensions
Public Module FontExtensions
    Public Function ChangeSize(font As Font, size As Single) As Font
        Return New Font(font.FontFamily, size, font.Style, font.Unit, font.GdiCharSet, font.GdiVerticalFont)
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function AddSize(font As Font, size As Single) As Font
        Return ChangeSize(font, font.Size + size)
    End Function
End Module
End Namespace
