Imports SwConst

' The host's part and no more: it opens documents, loads the add-in, opens, closes and
' disconnects, and after each step prints how many documents and views have the add-in's
' handlers subscribed to their events.
Module AddinHost

    Private ReadOnly sw As New SldWorks.SldWorks
    ' Every document and view opened, closed ones too.
    Private ReadOnly docs As New List(Of SldWorks.ModelDoc2)
    Private ReadOnly views As New List(Of SldWorks.ModelView)

    Private Function Open(ByVal strTitle As String, ByVal docType As swDocumentTypes_e, ByVal intViews As Integer) As SldWorks.ModelDoc2
        Dim doc = sw.OpenDoc(strTitle, docType, intViews)
        docs.Add(doc)
        views.AddRange(doc.Views)
        Return doc
    End Function

    Private Sub Report(ByVal strStep As String)
        Console.WriteLine("{0,-46} handlers on {1} of {2} documents, {3} of {4} views", strStep,
                          docs.Where(Function(doc) doc.SubscriberCount > 0).Count(), docs.Count,
                          views.Where(Function(view) view.SubscriberCount > 0).Count(), views.Count)
    End Sub

    Sub Main()
        Dim part = Open("Part1", swDocumentTypes_e.swDocPART, 2)
        Dim assembly = Open("Assem1", swDocumentTypes_e.swDocASSEMBLY, 1)
        Report("A part of two views and an assembly of one:")

        Dim addin As SWPublished.SwAddin = New GearTeq.SwAddin
        addin.ConnectToSW(sw, 1)
        Report("The add-in is connected:")

        Open("Part2", swDocumentTypes_e.swDocPART, 1)
        Report("Another part is opened:")

        part.CloseView(part.Views(0))
        Report("A view of the first part is closed:")

        sw.CloseDoc(assembly)
        Report("The assembly is closed:")

        addin.DisconnectFromSW()
        Report("The add-in is disconnected:")
    End Sub

End Module
