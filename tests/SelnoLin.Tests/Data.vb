Imports System.Drawing.Imaging
Imports System.Reflection

''' <summary>
''' Makes the data a test starts from, stored as the program stores it, and opens the program's
''' windows on it as a user would.
''' </summary>
Friend Module Data

    ''' <summary>A project with its details and empty rooms R_0001_&lt;room&gt;, R_0002_... .</summary>
    Public Function MakeProject(ByVal Name As String, ByVal ParamArray Rooms() As String) As clsProperty
        Dim project As New clsProperty
        project.PropertyName = Name
        project.DataPath = myPath & "\P_" & Name
        project.PolicyHolder = "Pat Doe"
        project.Address = "1 Elm Street"
        project.City = "Springfield"
        project.State = "FL"
        project.ZIP = "32801"
        project.PolicyNumber = "POL-1"
        project.ClaimNumber = "CLM-9"
        project.LossDate = "2026-11-01"
        project.TaxRate = 8
        CreateFolder(project.DataPath)
        project.Save()
        For i As Integer = 0 To Rooms.Length - 1
            CreateFolder(project.DataPath & "\R_" & Format(i + 1, "0000") & "_" & Rooms(i))
        Next
        Return project
    End Function

    ''' <summary>Saves an item I_nnnn into a room of a project made by MakeProject.</summary>
    Public Function AddItem(ByVal Project As String, ByVal RoomIndex As Integer, ByVal RoomName As String, ByVal Index As Integer, ByVal Description As String, ByVal Price As Single, Optional ByVal Qty As Integer = 1) As clsItem
        Dim room As New clsRoom
        room.DataPath = myPath & "\P_" & Project & "\R_" & Format(RoomIndex, "0000") & "_" & RoomName
        Dim item As New clsItem
        item.Index = Index
        item.Qty = Qty
        item.Description = Description
        item.PurchasePrice = Price
        item.ActionCode = "Rep"
        item.ActionDesc = "Replace"
        item.Notes = ""
        room.SaveItem(item)
        Return item
    End Function

    ''' <summary>
    ''' Project Elm for the reports: company ACME with a logo, the every-page statement Terms, and
    ''' rooms Kitchen (a taxed toaster with a note and a picture, an untaxed kettle) and Den (a lamp).
    ''' </summary>
    Public Function MakeReportProject(ByVal DepreciationModel As Integer) As clsProperty
        CreateFolder(myPath & "\C_ACME")
        File.WriteAllText(myPath & "\C_ACME\CompanyName", "Acme Adjusters")
        File.WriteAllText(myPath & "\C_ACME\Info", "12 Main Street" & vbCrLf & "Orlando")
        MakePicture(myPath & "\C_ACME\logo.png", ImageFormat.Png)
        File.WriteAllText(myPath & "\C_ACME\Image", "logo.png")
        CreateFolder(myPath & "\S_Statements")
        File.WriteAllText(myPath & "\S_Statements\^Terms.stx", "I swear this list is true." & vbCrLf & "Signed ______")
        Dim project As clsProperty = MakeProject("Elm", "Kitchen", "Den")
        project.CompanyInfo = "ACME"
        project.OpeningStatement = "Terms"
        project.IncludePictures = True
        project.DepreciationModel = DepreciationModel
        project.Save()
        Dim toaster As clsItem = AddItem("Elm", 1, "Kitchen", 0, "Toaster", 100, 2)
        toaster.Notes = "Bought in Paris"
        toaster.LifeExpectancy = 10
        toaster.PurchaseDate = CStr(Today.AddDays(-730))
        toaster.Condition = 7
        toaster.PictureFile = MakePicture(myPath & "\P_Elm\toaster.jpg", ImageFormat.Jpeg)
        Dim kettle As clsItem = AddItem("Elm", 1, "Kitchen", 1, "Kettle", 50)
        kettle.ApplyTax = False
        Dim kitchen As New clsRoom
        kitchen.DataPath = myPath & "\P_Elm\R_0001_Kitchen"
        kitchen.SaveItem(toaster)
        kitchen.SaveItem(kettle)
        AddItem("Elm", 2, "Den", 0, "Lamp", 40)
        Return project
    End Function

    ''' <summary>A picture file; Noisy makes one whose JPEG is well over 50 KB.</summary>
    Public Function MakePicture(ByVal FilePath As String, ByVal Format As ImageFormat, Optional ByVal Noisy As Boolean = False) As String
        Dim size As Integer = If(Noisy, 500, 120)
        Dim random As New Random(7)
        Using picture As New Bitmap(size, size)
            For x As Integer = 0 To size - 1 Step 2
                For y As Integer = 0 To size - 1 Step 2
                    picture.SetPixel(x, y, If(Noisy, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)), Color.FromArgb(x Mod 256, 90, y Mod 256)))
                Next
            Next
            picture.Save(Path.GetFullPath(FilePath), Format)
        End Using
        Return FilePath
    End Function

    ''' <summary>Starts the program and opens the project from the project list.</summary>
    Public Function OpenProject(ByVal Name As String) As frmMain
        Ui.Start()
        Dim list As frmProject = Ui.OpenForm(Of frmProject)()
        list.lvwProjects.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Name).Selected = True
        list.WorkWithThisProjectToolStripMenuItem.PerformClick()
        Return WaitForProject()
    End Function

    Public Function WaitForProject() As frmMain
        Ui.WaitFor(Function() Ui.OpenForm(Of frmMain)() IsNot Nothing AndAlso Ui.OpenForm(Of frmMain)().tvwProperty.Nodes.Count > 0, "the project window")
        Return Ui.OpenForm(Of frmMain)()
    End Function

    ''' <summary>Selects a room in the project's tree, as a click on it does.</summary>
    Public Sub SelectRoom(ByVal Main As frmMain, ByVal RoomName As String)
        Main.tvwProperty.SelectedNode = Main.tvwProperty.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = RoomName)
        Application.DoEvents()
    End Sub

    ''' <summary>Types Text into a cell of the item grid and leaves the cell.</summary>
    Public Sub EditCell(ByVal Main As frmMain, ByVal Row As Integer, ByVal Column As String, ByVal Text As String)
        Dim grid As DataGridView = Main.gvItems
        grid.CurrentCell = grid.Rows(Row).Cells(Column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = Text
        grid.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a control's event as the control itself does, for example OnCellMouseClick.</summary>
    Public Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Dim m As MethodInfo = Target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(x) x.Name = Method AndAlso x.GetParameters().Length = 1 AndAlso x.GetParameters()(0).ParameterType.IsInstanceOfType(Args))
        m.Invoke(Target, New Object() {Args})
        Application.DoEvents()
    End Sub

    Public Sub ClickCell(ByVal Main As frmMain, ByVal Row As Integer, ByVal Column As String)
        Raise(Main.gvItems, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(Main.gvItems.Columns(Column).Index, Row, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

End Module
