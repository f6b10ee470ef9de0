' Stand-in for the PDF-creation library that frmDemo imports: hands PDFsharp the regular and bold
' faces of Liberation Sans (Debian's fonts-liberation), whose widths are Arial's.
Imports PdfSharp.Fonts

Friend Class FontResolver
    Implements IFontResolver

    Friend Const FamilyName As String = "Liberation Sans"
    Private Const Folder As String = "/usr/share/fonts/truetype/liberation/"

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Return New FontResolverInfo(If(bold, "LiberationSans-Bold", "LiberationSans-Regular"))
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(Folder & faceName & ".ttf")
    End Function

End Class
