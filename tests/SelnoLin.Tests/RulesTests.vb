''' <summary>
''' Checks how item values follow age, life expectancy, condition and tax, and how room and property
''' totals add up. It also checks that settings, project attributes and action files are read back
''' from disk, and that item files are renumbered without gaps. Each test runs inside Ui.Run, which
''' gives it a fresh temporary data folder. The tests then set the global myProperty or mySettings
''' objects that the classes under test read.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub ItemValuesFollowAgeLifeConditionAndTaxAndTotalsAddUp()
        Ui.Run(Sub()
                   myProperty = New clsProperty
                   myProperty.TaxRate = 8
                   myProperty.DepreciationModel = 0
                   ' 913 days back is expected to give an age of 2.5 years. With tax 8 and model
                   ' 0, replacement is 2×100×1.08 = 216 and depreciation is 216×2.5/10 = 54.
                   Dim item As New clsItem With {.Qty = 2, .PurchasePrice = 100, .LifeExpectancy = 10, .PurchaseDate = CStr(Today.AddDays(-913)), .Condition = 7}
                   Assert.Equal(2.5!, item.Age)
                   Assert.Equal(216.0!, item.ReplacementCost)
                   Assert.Equal(54.0!, item.Depreciation, 3)
                   ' An age of 2.5 past a life of 2 must give an actual value of 0, not a negative
                   ' one.
                   item.LifeExpectancy = 2
                   Assert.Equal(0.0!, item.ActualValue)
                   ' A zero life expectancy is expected to yield zero depreciation rather than a
                   ' division failure.
                   item.LifeExpectancy = 0
                   Assert.Equal(0.0!, item.Depreciation)
                   ' Under model 1 with no tax, replacement is 200 and the expected 60 matches
                   ' 200×(10−7)/10 from condition 7.
                   myProperty.DepreciationModel = 1
                   item.ApplyTax = False
                   Assert.Equal(60.0!, item.Depreciation, 3)
                   Dim room As New clsRoom
                   room.colItems.Add(item, "K0")
                   room.colItems.Add(New clsItem With {.Qty = 1, .PurchasePrice = 50, .Condition = 10, .ApplyTax = False}, "K1")
                   myProperty.Rooms.Add(room, "1")
                   ' The room sums 200 + 50 = 250, and ACV is 250 − 60 because the condition-10
                   ' item loses nothing here.
                   Assert.Equal(250.0!, room.ReplacementCost)
                   Assert.Equal(190.0!, room.ACV, 3)
                   Assert.Equal(60.0!, CSng(myProperty.Depreciation), 3)
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAttributesAndActionsAreReadBackAndRoomsRenumbered()
        Ui.Run(Sub()
                   mySettings.DepreciationModel = 1
                   mySettings.PDFSave = "/tmp/x.pdf"
                   mySettings.Save()
                   Dim settings As New clsSettings
                   settings.Load()
                   Assert.Equal(1, settings.DepreciationModel)
                   Assert.Equal("/tmp/x.pdf", settings.PDFSave)
                   Data.MakeProject("Elm", "Kitchen")
                   ' An unreadable TAXRATE file is expected to load as 0 rather than fail.
                   File.WriteAllText(myPath & "\P_Elm\TAXRATE", "not a number")
                   Dim project As New clsProperty With {.DataPath = myPath & "\P_Elm"}
                   project.Load(True)
                   Assert.Equal("32801", project.ZIP)
                   Assert.Equal(0.0!, project.TaxRate)
                   Assert.Equal("Kitchen", CType(project.Rooms("1"), clsRoom).RoomName)
                   CreateFolder(myPath & "\A_Actions")
                   ' Fields after the third are expected to be ignored.
                   File.WriteAllText(myPath & "\A_Actions\WX", "Wash|True|True|extra")
                   LoadActions()
                   Dim wash As clsAction = colActions.Cast(Of clsAction)().First(Function(a) a.ActionCode = "WX")
                   Assert.Equal("Wash", wash.ActionDescription)
                   Assert.True(wash.ActionDefault)
                   Assert.True(wash.SalesTax)
                   For i As Integer = 0 To 2
                       ' Item numbers 0, 3 and 6 leave gaps that ReNumberItems must close as
                       ' I_0000 to I_0002, keyed K0 to K2.
                       Data.AddItem("Elm", 1, "Kitchen", i * 3, "Thing " & i, 1)
                   Next
                   Dim kitchen As clsRoom = project.Rooms("1")
                   kitchen.LoadItems()
                   kitchen.ReNumberItems()
                   Assert.Equal({"I_0000", "I_0001", "I_0002"}, New DirectoryInfo(kitchen.DataPath).GetFiles("I_*").Select(Function(f) f.Name).OrderBy(Function(n) n).ToArray())
                   Assert.Equal("Thing 2", CType(kitchen.colItems("K2"), clsItem).Description)
               End Sub)
    End Sub

End Class
