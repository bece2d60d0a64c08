' Keeps the application settings in a single pipe-separated SETTINGS file under myPath. Load fills
' the fields from that file, and Save writes them back in the same order.
Imports System.IO
Public Class clsSettings

    Public DepreciationModel As Integer = 0, DefaultOverhead As Single = 0, DefaultProfit As Single = 0, CumulativeOP As Boolean = False
    Public SalesTaxOP As Boolean = False, IncludePictures As Boolean = False, ZoomPictures As Boolean = False, PDFSave As String = ""
    Public Sub Load()
        Dim sData As String = ""
        Try
            ' If the file is missing or can't be read, every setting keeps its current value.
            sData = File.ReadAllText(myPath & "\SETTINGS")
            Dim vData() As String = Split(sData, "|")

            ' Each field has its own Try, so a missing or unconvertible field keeps its default,
            ' and the fields after it still load.
            Try
                DepreciationModel = vData(0)
            Catch ex As Exception
            End Try
            Try
                DefaultOverhead = vData(1)
            Catch
            End Try
            Try
                DefaultProfit = vData(2)
            Catch
            End Try
            Try
                CumulativeOP = vData(3)
            Catch
            End Try
            Try
                SalesTaxOP = vData(4)
            Catch

            End Try
            Try
                IncludePictures = vData(5)
            Catch
            End Try
            Try
                ZoomPictures = vData(6)
            Catch
            End Try
            Try
                PDFSave = vData(7)
            Catch
            End Try

        Catch ex As Exception
        End Try
    End Sub
    Public Sub Save()
        Dim sData As String = ""
        ' Booleans are written as True or False, which convert back on Load. The trailing pipe
        ' adds an empty ninth element that Load never reads.
        sData = DepreciationModel & "|" & DefaultOverhead & "|" & DefaultProfit & "|" & CumulativeOP & "|" & SalesTaxOP & "|" & IncludePictures & "|" & ZoomPictures & "|" & PDFSave & "|"
        Try
            File.WriteAllText(myPath & "\SETTINGS", sData)
        Catch ex As Exception
        End Try
    End Sub
End Class
