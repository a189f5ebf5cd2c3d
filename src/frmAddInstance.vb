' Dialog that adds one more instance of the active component and lists the components it could
' mate with. On load it places itself relative to the main form objGearTeq and fills the
' mating-component list with one "name<index>" entry per instance of each component in
' colComponents. Choosing a mating component rebuilds the mate-type list according to that
' component's class and presets a default by comparing it with the object selected in the main
' form's property grid. OK raises the active component's instance count and closes with
' DialogResult.OK; Cancel closes with DialogResult.Cancel.
Namespace GearTeq
Public Class frmAddInstance

    Public Sub New()
        InitializeComponent()
        ' OK is wired here with AddHandler, unlike Cancel, which uses a Handles clause; adding
        ' Handles OK_Button.Click as well would run the increment twice per click.
        AddHandler OK_Button.Click, AddressOf OK_Button_Click
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The mate chosen is only shown; adding the instance is what OK does.
        If ComponentActive() = ComponentActiveType.ComponentActive Then
            ' Each accepted dialog adds exactly one instance; with no active component, OK still
            ' closes with an OK result but changes nothing.
            objActiveComponent.intInstanceCount += 1
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAddInstance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim myLoc As Point
        ' Offsets the dialog 150 pixels right of and 50 below the main form's top-left corner; for
        ' example, a main form at (200, 100) puts the dialog at (350, 150).
        myLoc.X = objGearTeq.Location.X + 150
        myLoc.Y = objGearTeq.Location.Y + 50
        Me.Location = myLoc
        ' Both lists are cleared so that the fill below starts from empty.
        Me.cboMateType.Items.Clear()
        Me.cboMatingComponent.Items.Clear()

        Dim i As Integer
        Dim objComponent
        Dim arrComponets(0) As String

        If ComponentActive() = ComponentActiveType.ComponentActive Then
            ' This default mate type is shown until a mating component is picked.
            Me.cboMateType.Text = MateType.None.ToString
            i = 0
            arrComponets(0) = "None"
            For Each objComponent In colComponents
                ' Instance indexes run from 0 to intInstanceCount - 1, so a component with a count
                ' of 0 adds nothing.
                For i = 0 To objComponent.intInstanceCount - 1
                    ReDim Preserve arrComponets(arrComponets.Length)
                    Me.cboMatingComponent.Items.Add(objComponent.strName + "<" + i.ToString + ">")
                    ' Text is reset at each component's first instance, so it ends on the <0>
                    ' entry of the last listed component. For example, A with 2 instances and B
                    ' with 1 give the items A<0>, A<1>, B<0> and the text B<0>.
                    If i = 0 Then Me.cboMatingComponent.Text = objComponent.strName + "<" + i.ToString + ">"
                Next
            Next

        Else
            ' With nothing active, both boxes show the message and the mating list stays empty.
            Me.cboMateType.Text = "A component is not active"
            Me.cboMatingComponent.Text = "A component is not active"
        End If


    End Sub

    Private Sub cboMatingComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMatingComponent.SelectedIndexChanged

        Dim Index As Int16
        Dim componentName As String

        ' The entry text has the name<index> form built on load.
        componentName = Me.cboMatingComponent.Text

        ' componentName and Index are passed to SeparateInstance before the lookup, so
        ' GetComponentByName receives whatever name that call leaves; Index is not used again in
        ' this handler.
        SeparateInstance(componentName, Index)

        Dim objComponent = GetComponentByName(componentName)
        ' The parent is whatever object the main form's property grid is showing, and it is
        ' compared by class with the chosen component below.
        Dim objParentComponent = objGearTeq.grdData.SelectedObject

        ' The list is rebuilt on each change; a component of none of the classes below leaves it
        ' empty.
        Me.cboMateType.Items.Clear()

        ' Spur and bevel gears default to a Gear mate only when the grid object is the same class,
        ' and to Shaft otherwise.
        If TypeOf (objComponent) Is Spur Then

            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Gear.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)

            If TypeOf (objParentComponent) Is Spur Then
                Me.cboMateType.Text = MateType.Gear.ToString
            Else
                Me.cboMateType.Text = MateType.Shaft.ToString
            End If

        ElseIf TypeOf (objComponent) Is Bevel Then

            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Gear.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)
            Me.cboMateType.Text = MateType.Gear.ToString
            If TypeOf (objParentComponent) Is Bevel Then
                Me.cboMateType.Text = MateType.Gear.ToString
            Else
                Me.cboMateType.Text = MateType.Shaft.ToString
            End If

        ElseIf TypeOf (objComponent) Is BeltPulley Then

            ' Belt pulleys, sprockets and gear belts offer Belt_or_Chain instead of Gear; it is
            ' chosen when the grid object is the same class, and Shaft otherwise.
            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Belt_or_Chain.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)
            Me.cboMateType.Text = MateType.Shaft.ToString
            If TypeOf (objParentComponent) Is BeltPulley Then
                Me.cboMateType.Text = MateType.Belt_or_Chain.ToString
            Else
                Me.cboMateType.Text = MateType.Shaft.ToString
            End If

        ElseIf TypeOf (objComponent) Is Sprocket Then

            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Belt_or_Chain.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)
            Me.cboMateType.Text = MateType.None.ToString
            If TypeOf (objParentComponent) Is Sprocket Then
                Me.cboMateType.Text = MateType.Belt_or_Chain.ToString
            Else
                Me.cboMateType.Text = MateType.Shaft.ToString
            End If

        ElseIf TypeOf (objComponent) Is GearBelt Then

            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Belt_or_Chain.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)
            Me.cboMateType.Text = MateType.None.ToString
            If TypeOf (objParentComponent) Is GearBelt Then
                Me.cboMateType.Text = MateType.Belt_or_Chain.ToString
            Else
                Me.cboMateType.Text = MateType.Shaft.ToString
            End If

        ElseIf TypeOf (objComponent) Is WormGearSet Then

            ' A worm gear set offers only None and Shaft and always ends on Shaft.
            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Text = MateType.None.ToString
            Me.cboMateType.Text = MateType.Shaft.ToString

        ElseIf TypeOf (objComponent) Is SplineExternal Then

            ' External splines end on Shaft without checking the grid object.
            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)

            Me.cboMateType.Text = MateType.None.ToString
            Me.cboMateType.Text = MateType.Shaft.ToString

        ElseIf TypeOf (objComponent) Is SplineInternal Then

            ' Internal splines add Bore: the default is Shaft when the grid object is an external
            ' spline, and Bore otherwise.
            Me.cboMateType.Items.Add(MateType.None.ToString)
            Me.cboMateType.Items.Add(MateType.Shaft.ToString)
            Me.cboMateType.Items.Add(MateType.Bore.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_1.ToString)
            Me.cboMateType.Items.Add(MateType.Joined_Part_Side_2.ToString)
            Me.cboMateType.Text = MateType.None.ToString
            If TypeOf (objParentComponent) Is SplineExternal Then
                Me.cboMateType.Text = MateType.Shaft.ToString
            Else
                Me.cboMateType.Text = MateType.Bore.ToString
            End If

        End If

    End Sub
End Class
End Namespace
