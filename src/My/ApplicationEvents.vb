Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' PDFsharp reads its fonts through PdfFontResolver (stubs), set before the first XFont is
        ''' made.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver
        End Sub

    End Class

End Namespace
