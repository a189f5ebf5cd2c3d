Imports SwConst

Public Class SwAddinTests

    Private ReadOnly sw As New SldWorks.SldWorks
    Private ReadOnly addin As New GearTeq.SwAddin

    Private Shared Sub AssertHandlers(ByVal intPerEvent As Integer, ByVal doc As SldWorks.ModelDoc2)
        ' The document and each of its views should carry twice intPerEvent subscribers, so
        ' passing 0 checks that every handler is gone.
        Assert.Equal(2 * intPerEvent, doc.SubscriberCount)
        For Each view In doc.Views
            Assert.Equal(2 * intPerEvent, view.SubscriberCount)
        Next
    End Sub

    <Fact>
    Public Sub HandlersFollowTheDocumentsAndViewsFromConnectToDisconnect()
        Dim part = sw.OpenDoc("Part1", swDocumentTypes_e.swDocPART, 2)
        Dim assembly = sw.OpenDoc("Assem1", swDocumentTypes_e.swDocASSEMBLY, 1)
        addin.ConnectToSW(sw, 1)
        AssertHandlers(1, part)
        AssertHandlers(1, assembly)

        ' A document opened after connecting gets handlers too, and the earlier documents keep
        ' theirs.
        Dim partOpenedLater = sw.OpenDoc("Part2", swDocumentTypes_e.swDocPART, 1)
        AssertHandlers(1, partOpenedLater)
        AssertHandlers(1, part)

        Dim closedView = part.Views(0)
        ' Closing one view strips only that view's handlers.
        part.CloseView(closedView)
        Assert.Equal(0, closedView.SubscriberCount)
        AssertHandlers(1, part)

        Dim assemblyView = assembly.Views(0)
        ' Closing a document removes the handlers from it and from its views.
        sw.CloseDoc(assembly)
        AssertHandlers(0, assembly)
        Assert.Equal(0, assemblyView.SubscriberCount)

        ' Disconnecting strips every remaining handler, and documents opened afterwards get none.
        addin.DisconnectFromSW()
        AssertHandlers(0, part)
        AssertHandlers(0, partOpenedLater)
        AssertHandlers(0, sw.OpenDoc("Part3", swDocumentTypes_e.swDocPART, 1))
    End Sub

End Class
