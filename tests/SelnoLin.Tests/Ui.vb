Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs each test on its own STA thread, as Windows Forms wants, with the data folder (myPath)
''' in a fresh temporary folder, and answers the modal dialogs (message boxes, input boxes, the
''' program's own dialogs) with the steps the test queued, in order. A dialog with no step queued
''' is cancelled. The text of every dialog met is kept in Dialogs.
''' </summary>
Friend Module Ui

    Public Dialogs As New List(Of String)
    Private Answers As New Queue(Of Action(Of Form))
    Private Busy As New HashSet(Of Form)
    Private AnswerFailure As Exception
    Private LastAnswered As Form

    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Answers.Clear()
        Dialogs.Clear()
        AnswerFailure = Nothing
        myPath = Path.Combine(Path.GetTempPath(), "SelnoLinTest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(myPath)
        LogPath = myPath & "\test.log"
        mySettings = New clsSettings
        SelnoLin.My.Settings.Reset()
        SelnoLin.My.Settings.IsRegistered = True
        SelnoLin.My.Settings.NewVersion = False
        SelnoLin.My.Settings.VersionUrl = Path.Combine(myPath, "no_such_version.txt")
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver
        Dim t As New Thread(Sub()
                                Dim myTimer As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler myTimer.Tick, AddressOf Tick
                                AddHandler Application.ThreadException, Sub(sender, e) If AnswerFailure Is Nothing Then AnswerFailure = e.Exception
                                myTimer.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                                myTimer.Stop()
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                                    Try
                                        f.Dispose()
                                    Catch
                                    End Try
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If AnswerFailure IsNot Nothing Then failure = AnswerFailure
        If failure IsNot Nothing Then Throw New Exception(failure.Message & " (dialogs: " & String.Join(" / ", Dialogs) & ")", failure)
    End Sub

    Public Sub Answer(ByVal ParamArray Steps() As Action(Of Form))
        For Each s As Action(Of Form) In Steps
            Answers.Enqueue(s)
        Next
    End Sub

    ''' <summary>Clicks the dialog's button whose text, without its "&amp;", is ButtonText.</summary>
    Public Function Press(ByVal ButtonText As String) As Action(Of Form)
        Return Sub(f As Form) FindAll(Of Button)(f).First(Function(b) b.Text.Replace("&", "") = ButtonText).PerformClick()
    End Function

    ''' <summary>Types Text into the dialog's first text box, then clicks OK (an input box).</summary>
    Public Function Type(ByVal Text As String, Optional ByVal ButtonText As String = "OK") As Action(Of Form)
        Return Sub(f As Form)
                   FindAll(Of TextBox)(f).First().Text = Text
                   Press(ButtonText)(f)
               End Sub
    End Function

    ''' <summary>Chooses Target in a file or folder dialog, as a user would, and closes it with OK.</summary>
    Public Function Choose(ByVal Target As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim owner As Object = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                   If TypeOf owner Is FolderBrowserDialog Then
                       CType(owner, FolderBrowserDialog).SelectedPath = Target
                       f.DialogResult = DialogResult.OK
                   Else
                       CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), ComboBox).Text = Target
                       FindAll(Of Button)(f).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>Keeps the file name that a save dialog proposes, in Folder, and closes it with Save.</summary>
    Public Function KeepName(ByVal Folder As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim owner As Object = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                   Dim box As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), ComboBox)
                   Choose(Path.Combine(Folder, box.Text))(f)
               End Sub
    End Function

    Public Function FindAll(Of T As Control)(ByVal Parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In Parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(FindAll(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>Lets the forms handle their messages until Done is true, or fails after 20 s.</summary>
    Public Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal What As String = "the program")
        Dim until As Date = Now.AddSeconds(20)
        Do Until Done()
            If Now > until Then Throw New TimeoutException("Waited in vain for " & What)
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Application.DoEvents()
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>Starts the program as My.Application does, and waits for the project list.</summary>
    Public Function Start() As mdiMain
        Dim main As mdiMain = SelnoLin.My.MyProject.Forms.mdiMain
        main.Show()
        WaitFor(Function() OpenForm(Of frmProject)() IsNot Nothing AndAlso OpenForm(Of frmProject)().lvwProjects.IsHandleCreated, "the project list")
        Return main
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        ' A dialog just answered may still be closing; one shown again (a file dialog) is new.
        If dlg Is Nothing OrElse Busy.Contains(dlg) OrElse (dlg Is LastAnswered AndAlso dlg.DialogResult <> DialogResult.None) Then Exit Sub
        LastAnswered = dlg
        Dim message As FieldInfo = dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim text As String = dlg.Text & ": " & If(message IsNot Nothing, CStr(message.GetValue(dlg)), String.Join(" ", FindAll(Of Label)(dlg).Select(Function(l) l.Text)))
        Dialogs.Add(text)
        Busy.Add(dlg)
        ' Answered from the message loop, not inside Tick, so that the timer goes on ticking for
        ' a dialog that the answer opens in turn.
        Dim answer As Action(Of Form) = If(Answers.Count > 0, Answers.Dequeue(), Sub(f As Form) f.DialogResult = DialogResult.Cancel)
        dlg.BeginInvoke(Sub()
                            Try
                                answer(dlg)
                            Catch ex As Exception
                                If AnswerFailure Is Nothing Then AnswerFailure = ex
                                dlg.DialogResult = DialogResult.Cancel
                            Finally
                                Busy.Remove(dlg)
                            End Try
                        End Sub)
    End Sub

End Module
