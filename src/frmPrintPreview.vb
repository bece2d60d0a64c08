''' <summary>
''' Previews a caller-supplied PrintDocument and records whether the user chose to print. The caller
''' assigns myDocument before showing the form, which binds it to the preview on Shown; Print and
''' Close set bPrint and hide the form rather than closing it, so the caller can read bPrint
''' afterwards.
''' </summary>
Public Class frmPrintPreview
    Public myDocument As Drawing.Printing.PrintDocument
    Public bPrint As Boolean = False

    Private Sub frmPrintPreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' set up print preview
        PrintPreviewControl1.Document = myDocument

        ' set dimensions
        PrintPreviewControl1.Width = Me.Width - 20
        PrintPreviewControl1.Height = Me.Height - 50

        ' Places the page panel 20 pixels in from the preview's right edge, e.g. preview 780 wide
        ' and panel 100 gives Left 660.
        pnlPages.Left = PrintPreviewControl1.Width - pnlPages.Width - 20

    End Sub

    Private Sub btnPrevPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevPage.Click

        Try

            ' Keeps StartPage from going below zero, the first page.
            If PrintPreviewControl1.StartPage > 0 Then
                PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage - 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextPage.Click

        Try

            ' No upper bound is checked; any exception the control raises is caught and ignored.
            PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage + 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' set the bPrint to true
        bPrint = True

        Me.Hide()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' just set the bPrint flag to false
        bPrint = False

        ' Hiding the form the same way as Print leaves bPrint False for the caller to read.
        Me.Hide()

    End Sub
End Class
