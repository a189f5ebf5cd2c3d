Namespace GearTeq
''' <summary>
''' Its names, underscores included, are the text the add-instance dialog lists as mate types, as
''' the tests show.
''' </summary>
Public Enum MateType
    None
    Gear
    Shaft
    Joined_Part_Side_1
    Joined_Part_Side_2
    Belt_or_Chain
    Bore
End Enum

Public Module Default1
    Public objRegistration As Registration
    Public objOptions As Options
    Public objActiveComponent As Object
    ' The program's components, in the order they were added.
    Public colComponents As New Collection

    Public Enum ComponentActiveType
        NotActive
        ComponentActive
    End Enum

    ''' <summary>
    ''' Nothing in objActiveComponent is the only case of NotActive; any other object, of whatever
    ''' type, counts as active.
    ''' </summary>
    Public Function ComponentActive() As ComponentActiveType
        If objActiveComponent Is Nothing Then
            Return ComponentActiveType.NotActive
        End If
        Return ComponentActiveType.ComponentActive
    End Function

    ''' <summary>
    ''' Splits an instance such as "A&lt;1&gt;" into the component name "A" and the index 1.
    ''' </summary>
    Public Sub SeparateInstance(ByRef strName As String, ByRef intIndex As Short)
        ' The last '<' is used, so "Gear 2<12>" gives "Gear 2" and 12; a name without '<' leaves
        ' both arguments unchanged, and an index CShort cannot convert throws before either is
        ' changed.
        Dim intOpen As Integer = strName.LastIndexOf("<")
        If intOpen < 0 Then Exit Sub
        intIndex = CShort(strName.Substring(intOpen + 1).TrimEnd(">"c))
        strName = strName.Substring(0, intOpen)
    End Sub

    Public Function GetComponentByName(ByVal strName As String) As Object
        ' strName is read late-bound on each component and must match exactly, so an instance such
        ' as "A<0>" must be split first; the first match in order of addition wins, and no match
        ' gives Nothing.
        For Each objComponent As Object In colComponents
            If objComponent.strName = strName Then Return objComponent
        Next
        Return Nothing
    End Function
End Module
End Namespace
