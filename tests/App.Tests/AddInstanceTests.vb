''' <summary>
''' Tests the dialog that adds an instance of the active component, mated to an instance picked from
''' a list, and the name helpers in Default1. Each test starts from a fresh program state, then adds
''' A, a Spur counting two instances, and B, in that order, so the list reads A&lt;0&gt;,
''' A&lt;1&gt;, B&lt;0&gt;. The picked instance decides which mate types are offered, while the mate
''' chosen by default depends on what the main window's grid shows. OK raises the active component's
''' instance count by one, and leaves it unchanged when no component is active.
''' </summary>
Public Class AddInstanceTests

    ''' <summary>
    ''' Two instances make A appear twice in the mating list; B, with no count set, is listed once
    ''' as B&lt;0&gt;.
    ''' </summary>
    Private ReadOnly A As New Spur With {.strName = "A", .intInstanceCount = 2}
    Private ReadOnly B As New Sprocket With {.strName = "B"}

    Public Sub New()
        ' Must run before the components are added, since it clears colComponents and replaces the
        ' main window the dialog reads.
        NewProgramState()
        Default1.colComponents.Add(A)
        Default1.colComponents.Add(B)
    End Sub

    Private Shared Function Items(ByVal cbo As ComboBox) As String()
        Return cbo.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub ListsEveryInstanceOffersTheMatesOfThePickedOneAndOKAddsAnInstance()
        Default1.objActiveComponent = A
        ' The grid shows a Spur, so picking B<0> defaults to Shaft and picking A<1> defaults to
        ' Gear.
        Startup.objGearTeq.grdData.SelectedObject = A
        Using dlg As New frmAddInstance
            dlg.Show()
            Assert.Equal({"A<0>", "A<1>", "B<0>"}, Items(dlg.cboMatingComponent))

            ' Index 2 is B<0>, whose list offers Belt_or_Chain where A's would offer Gear.
            dlg.cboMatingComponent.SelectedIndex = 2
            Assert.Equal({"None", "Shaft", "Belt_or_Chain", "Joined_Part_Side_1", "Joined_Part_Side_2"}, Items(dlg.cboMateType))
            Assert.Equal("Shaft", dlg.cboMateType.Text)
            dlg.cboMatingComponent.SelectedIndex = 1
            Assert.Equal("Gear", dlg.cboMateType.Text)

            dlg.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
        ' Checked after the dialog is disposed: OK raised the active A's count from 2 to 3.
        Assert.Equal(3, A.intInstanceCount)
    End Sub

    <Fact>
    Public Sub WithNoActiveComponentNothingIsListedAndOKAddsNothing()
        ' The constructor leaves objActiveComponent Nothing, so both lists stay empty and show
        ' only a notice as their text.
        Using dlg As New frmAddInstance
            dlg.Show()
            Assert.Equal("A component is not active", dlg.cboMateType.Text)
            Assert.Equal("A component is not active", dlg.cboMatingComponent.Text)
            Assert.Empty(dlg.cboMatingComponent.Items)
            Assert.Empty(dlg.cboMateType.Items)
            dlg.OK_Button.PerformClick()
        End Using
        ' A keeps its two instances.
        Assert.Equal(2, A.intInstanceCount)
    End Sub

    ' Each kind offers its own mates; the one chosen depends on what the main grid shows.
    <Theory>
    <InlineData(GetType(Spur), "None Gear Shaft Joined_Part_Side_1 Joined_Part_Side_2", GetType(Spur), "Gear", GetType(Bevel), "Shaft")>
    <InlineData(GetType(Bevel), "None Gear Shaft Joined_Part_Side_1 Joined_Part_Side_2", GetType(Bevel), "Gear", GetType(Spur), "Shaft")>
    <InlineData(GetType(BeltPulley), "None Shaft Belt_or_Chain Joined_Part_Side_1 Joined_Part_Side_2", GetType(BeltPulley), "Belt_or_Chain", GetType(Spur), "Shaft")>
    <InlineData(GetType(Sprocket), "None Shaft Belt_or_Chain Joined_Part_Side_1 Joined_Part_Side_2", GetType(Sprocket), "Belt_or_Chain", GetType(Spur), "Shaft")>
    <InlineData(GetType(GearBelt), "None Shaft Belt_or_Chain Joined_Part_Side_1 Joined_Part_Side_2", GetType(GearBelt), "Belt_or_Chain", GetType(Spur), "Shaft")>
    <InlineData(GetType(WormGearSet), "None Shaft", GetType(WormGearSet), "Shaft", GetType(Spur), "Shaft")>
    <InlineData(GetType(SplineExternal), "None Shaft Joined_Part_Side_1 Joined_Part_Side_2", GetType(SplineExternal), "Shaft", GetType(Spur), "Shaft")>
    <InlineData(GetType(SplineInternal), "None Shaft Bore Joined_Part_Side_1 Joined_Part_Side_2", GetType(SplineExternal), "Shaft", GetType(SplineInternal), "Bore")>
    Public Sub EachKindOffersItsMates(ByVal kind As Type, ByVal strMates As String, ByVal gridKind1 As Type, ByVal strMate1 As String, ByVal gridKind2 As Type, ByVal strMate2 As String)
        ' C is added after A and B, so it is listed as C<0>; its kind sets the mates offered,
        ' while the grid's kind sets the default.
        Dim objPicked As HubBore = Activator.CreateInstance(kind)
        objPicked.strName = "C"
        Default1.colComponents.Add(objPicked)
        Default1.objActiveComponent = A
        Using dlg As New frmAddInstance
            dlg.Show()
            For Each pair In {Tuple.Create(gridKind1, strMate1), Tuple.Create(gridKind2, strMate2)}
                Startup.objGearTeq.grdData.SelectedObject = Activator.CreateInstance(pair.Item1)
                ' Resetting to -1 first makes picking C again a change of selection, so the mate
                ' list is rebuilt for the second grid kind.
                dlg.cboMatingComponent.SelectedIndex = -1
                dlg.cboMatingComponent.SelectedIndex = dlg.cboMatingComponent.Items.IndexOf("C<0>")
                ' The expected mates come as one space-separated string; for example, a
                ' SplineInternal picked with a SplineExternal in the grid defaults to Shaft, and
                ' with a SplineInternal to Bore.
                Assert.Equal(strMates.Split(" "c), Items(dlg.cboMateType))
                Assert.Equal(pair.Item2, dlg.cboMateType.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AnInstanceNameSplitsIntoItsComponentWhichIsFoundByName()
        ' Covers the split at the last '<' and an index of two digits, then shows that lookup
        ' needs the bare name, since "A<0>" finds nothing.
        Dim strName As String = "A<1>"
        Dim intIndex As Short
        SeparateInstance(strName, intIndex)
        Assert.Equal("A", strName)
        Assert.Equal(1S, intIndex)
        strName = "Gear 2<12>"
        SeparateInstance(strName, intIndex)
        Assert.Equal("Gear 2", strName)
        Assert.Equal(12S, intIndex)

        Assert.Same(A, GetComponentByName("A"))
        Assert.Same(B, GetComponentByName("B"))
        Assert.Null(GetComponentByName("A<0>"))
    End Sub

End Class
