' STAND-IN for the fonts PDFsharp finds by itself on Windows: a font resolver that serves every
' family from Debian's fonts-liberation2 (Liberation Sans, metric-compatible with Arial).
Imports PdfSharp.Fonts

Namespace MigraDoc.Rendering.Forms

    ''' <summary>
    ''' Font resolver for PDFsharp on Linux: every family (Arial, Wingdings, ...) is served by
    ''' Liberation Sans from Debian's fonts-liberation2, which is metric-compatible with Arial.
    ''' </summary>
    Public Class LiberationFontResolver
        Implements IFontResolver

        Private Const Cartella As String = "/usr/share/fonts/truetype/liberation2/"

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim stile As String = If(bold, "Bold", "") & If(italic, "Italic", "")
            If stile = "" Then stile = "Regular"
            Return New FontResolverInfo("LiberationSans-" & stile)
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return IO.File.ReadAllBytes(Cartella & faceName & ".ttf")
        End Function

    End Class

End Namespace
