''' <summary>
''' Stores an action code's description, default flag and sales-tax flag in a text file named after
''' ActionCode inside DataPath, so DataPath and ActionCode must be set before Load, Save or Delete.
''' Save joins the fields with "|", and Load hands the file text to ParseData, which assigns them
''' back by position. Load and Delete ignore failures, while a failed write in Save shows a message
''' box.
''' </summary>
Public Class clsAction

    Public ActionCode As String
    Public ActionDescription As String
    Public ActionDefault As Boolean
    Public SalesTax As Boolean


    Public DataPath As String

    Public Sub Load()
        Try
            ' If reading or a CBool conversion fails, the error is swallowed, so only fields
            ' parsed before the failure change.
            Dim Data As String = System.IO.File.ReadAllText(DataPath & "\" & ActionCode)
            ParseData(Data)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Save()
        Try
            ' If the file is missing or the delete fails, the error is ignored and the write below
            ' still runs.
            System.IO.File.Delete(DataPath & "\" & ActionCode)
        Catch ex As Exception
        End Try

        Dim Data As String
        ' Booleans concatenate as True/False, which CBool reads back, e.g. "Wash|True|False|" gives
        ' description Wash, default True, no sales tax.
        Data = ActionDescription & "|" & ActionDefault & "|" & SalesTax & "|"
        Try
            System.IO.File.WriteAllText(DataPath & "\" & ActionCode, Data)
        Catch ex As Exception
            MsgBox("Action Code " & ActionCode & " could not be saved with error " & ex.Message, MsgBoxStyle.Critical, "Save Action Code")
        End Try
    End Sub


    Public Sub Delete()
        Try
            System.IO.File.Delete(DataPath & "\" & ActionCode)
        Catch ex As Exception
        End Try
    End Sub

    Private Function ParseData(Data As String) As String

        ' File format: fields separated by "|"
        ' * description|
        ' * default|
        ' * sales tax|

        Dim ReturnString As String = ""

        Dim Pos As Integer = -1
        Dim FieldNo As Integer = 1
        Dim StartPos As Integer = 1

        Do Until Pos = 0

            ' InStr is 1-based and gives 0 when no "|" remains, so text after the last "|" is
            ' never read and fields past the third are skipped; with "Dry|False|", Pos is 4 and
            ' Mid(Data, 1, 3) is "Dry", then StartPos becomes 5.
            Pos = InStr(StartPos, Data, "|")
            If Pos = 0 Then Exit Do

            Select Case FieldNo
                Case 1 : Me.ActionDescription = Mid(Data, StartPos, Pos - StartPos)
                Case 2 : Me.ActionDefault = CBool(Mid(Data, StartPos, Pos - StartPos))
                Case 3 : Me.SalesTax = CBool(Mid(Data, StartPos, Pos - StartPos))
            End Select

            StartPos = Pos + 1
            FieldNo += 1
        Loop

        ' ReturnString is never set, so this returns an empty string and the results reach the
        ' caller only through the fields.
        Return ReturnString

    End Function

End Class
