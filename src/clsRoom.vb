' Manages one room's inventory, kept as files in the folder named by DataPath. Each item is one
' pipe-separated "I_" file, and the picture list lives in a single PICTURES index file next to the
' image files. LoadItems and LoadPictures rebuild the two collections from disk. Item edits are
' written to disk at once, while picture changes stay in memory until SavePicturesCollection
' rewrites the index. The cost properties add up the loaded items.
Imports System.IO
Public Class clsRoom

    Public RoomName As String
    Public Index As Integer
    Public colItems As New Collection
    Public colPictures As New Collection
    Public DataPath As String
    Public FirstPicturePage As Integer
    Public LastPicturePage As Integer


    Public Sub LoadItems()
        colItems.Clear()
        Try
            Dim di As New DirectoryInfo(DataPath)
            Dim rgFiles() As FileInfo
            ' The numeric check below skips names like "I_abc". Any exception, such as a missing
            ' folder or a repeated key, stops the loop silently and keeps the items already added.
            rgFiles = di.GetFiles("I_*")
            ' Sorted by name, as Windows lists them, so items keep their order on every system.
            Array.Sort(rgFiles, Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
            For Each File As FileInfo In rgFiles
                If IsNumeric(Mid(File.Name, 3, Len(File.Name) - 2)) Then
                    Dim i As New clsItem
                    ' Everything after "I_" becomes the index, so "I_0007" gives index 7 and the
                    ' key "K7", which DeleteItem relies on.
                    i.Index = Mid(File.Name, 3, Len(File.Name) - 2)
                    i.Load(DataPath, i.Index)
                    colItems.Add(i, "K" & i.Index)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadPictures()
        colPictures.Clear()
        Dim sReader As StreamReader
        Dim vData() As String
        Dim sData As String
        Try
            sReader = New StreamReader(DataPath & "\PICTURES")
            While Not sReader.EndOfStream
                sData = sReader.ReadLine
                vData = Split(sData, "|")
                ' A line needs at least five fields (UBound 4). A sixth field is optional, so its
                ' Try leaves OriginalFileName unset when it is missing.
                If UBound(vData) > 3 Then
                    If File.Exists(DataPath & "\" & vData(0)) Then
                        Dim i As New clsPicture
                        i.FileName = vData(0)
                        i.Description = vData(1)
                        i.Category = vData(2)
                        Try
                            i.HourlyRate = vData(3)
                        Catch 'may not be included in legacy
                        End Try
                        Try
                            i.CleanTime = vData(4)
                        Catch
                        End Try
                        Try
                            i.OriginalFileName = vData(5)
                        Catch ''may not be there
                        End Try
                        ' Keyed by file name, so a repeated name throws and ends the load.
                        colPictures.Add(i, i.FileName)
                    End If
                End If
            End While
            sReader.Close()
            sReader = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AddPicture(ByVal SourceFile As String, ByVal Description As String, ByVal Category As String, ByVal HourlyRate As Single, ByVal CleanTime As Integer)
        Dim iMax As Integer = 0
        For Each i As clsPicture In colPictures
            ' Characters 3 to 6 hold the number, so "P_0012.jpg" counts as 12. The new picture is
            ' then "P_0013.jpg", or "P_0001.jpg" when the list is empty.
            If CInt(Mid(i.FileName, 3, 4)) > iMax Then iMax = Mid(i.FileName, 3, 4)
        Next
        iMax = iMax + 1
        Try
            File.Copy(SourceFile, DataPath & "\P_" & Format(iMax, "0000") & ".jpg", True)
        Catch ex As Exception
            ' When the copy fails, nothing is added to the list.
            Exit Sub
        End Try
        Try

            Dim f As New IO.FileInfo(SourceFile)
            Dim i As New clsPicture
            i.FileName = "P_" & Format(iMax, "0000") & ".jpg"
            i.Description = Description
            i.Category = Category
            i.HourlyRate = HourlyRate
            i.CleanTime = CleanTime
            i.OriginalFileName = f.Name
            colPictures.Add(i, i.FileName)
        Catch
        End Try
    End Sub
    Public Sub DeletePicture(ByVal FileName As String)
        Try
            ' If the delete throws, the entry stays in the list.
            File.Delete(DataPath & "\" & FileName)
            colPictures.Remove(FileName)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SavePicturesCollection()
        Dim sLine As String
        Try
            ' The file is rebuilt one line per picture, in the field order LoadPictures reads. An
            ' empty list leaves no file, and a later load then gives an empty list.
            File.Delete(DataPath & "\PICTURES")
        Catch
        End Try
        For Each i As clsPicture In colPictures
            sLine = i.FileName & "|" & i.Description & "|" & i.Category & "|" & i.HourlyRate & "|" & i.CleanTime & "|" & i.OriginalFileName & vbCrLf
            File.AppendAllText(DataPath & "\PICTURES", sLine)
        Next
    End Sub
    Public Sub SaveItem(ByVal aItem As clsItem)
        With aItem
            Dim sData As String = ""
            ' Fourteen fields in a fixed order. Index 7 is written to "I_0007", matching the
            ' pattern LoadItems reads.
            sData = .Qty & "|" & .Description & "|" & .Make & "|" & .Model & "|" & .SerialNo & "|" & .LifeExpectancy & "|" & .PurchaseDate & "|" & .PurchasePrice & "|" & .ActionCode & "|" & .ActionDesc & "|" & .Notes & "|" & .Condition & "|" & .PictureFile & "|" & .ApplyTax
            Try
                File.WriteAllText(DataPath & "\I_" & Format(.Index, "0000"), sData)
            Catch ex As Exception
                MsgBox("Item " & .Description & " could not be saved with error " & ex.Message, MsgBoxStyle.Critical, "Save Item")
            End Try
        End With
    End Sub
    Public Sub DeleteItem(ByVal aItem As clsItem)
        With aItem

            Try
                File.Delete(DataPath & "\I_" & Format(.Index, "0000"))
            Catch ex As Exception
            End Try
            WriteLog("Item " & aItem.Description & " deleted from room " & RoomName)
            ' The key must match the "K" & Index form used in LoadItems. Collection.Remove throws
            ' if the key is absent.
            colItems.Remove("K" & .Index)
        End With
    End Sub
    Public Function NextKey() As Integer
        Dim i As Integer = 0
        For Each o As clsItem In colItems
            ' Returns one more than the highest index, for example 4 for indices 0 and 3, or 0 for
            ' an empty room.
            If o.Index >= i Then i = o.Index + 1
        Next
        Return i
    End Function
    Public Sub ReNumberItems()
        Dim i As Integer = 0
        For Each o As clsItem In colItems
            Try
                File.Delete(DataPath & "\I_" & Format(o.Index, "0000"))
            Catch ex As Exception
            End Try
            ' Items are numbered 0, 1, 2 in collection order. Each old file is deleted before the
            ' new one is saved.
            o.Index = i
            SaveItem(o)
            i = i + 1
        Next
        ' The reload is needed because the collection keys still carry the old indices.
        LoadItems()

    End Sub

    Public Property ReplacementCost() As Single
        Get
            Dim Total As Single = 0
            For Each i As clsItem In colItems
                Total = Total + i.ReplacementCost
            Next
            Return Total
        End Get
        Set(ByVal value As Single)

        End Set
    End Property
    Public Property Depreciation() As Single
        Get
            Dim Total As Single = 0
            For Each i As clsItem In colItems
                Total = Total + i.Depreciation
            Next
            Return Total
        End Get
        Set(ByVal value As Single)

        End Set
    End Property
    Public Property ACV() As Single
        Get
            Dim sngACV As Single = ReplacementCost - Depreciation
            ' Clamped at zero, so a replacement cost of 100 with depreciation of 130 gives 0.
            If sngACV < 0 Then sngACV = 0
            Return sngACV
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

End Class
