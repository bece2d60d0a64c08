' Stand-in for Windows' GDI font access (gdi32), which PDFsharp's GDI build calls to read font
' bytes and which Mono does not have. It maps each family and style the report asks for to a
' TrueType file on this machine, as fontconfig's fc-match names it (Debian's fonts-dejavu is
' enough), and hands PDFsharp that file's bytes.
Imports PdfSharp.Fonts

Public Class PdfFontResolver
    Implements IFontResolver

    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Dim myPattern As String = familyName & IIf(isBold, ":bold", "") & IIf(isItalic, ":italic", "")
        Dim myStart As New ProcessStartInfo("fc-match", "-f %{file} """ & myPattern & """")
        myStart.UseShellExecute = False
        myStart.RedirectStandardOutput = True
        Using myProcess As Process = Process.Start(myStart)
            Dim myFile As String = myProcess.StandardOutput.ReadToEnd()
            myProcess.WaitForExit()
            Return New FontResolverInfo(myFile)
        End Using
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(faceName)
    End Function

End Class
