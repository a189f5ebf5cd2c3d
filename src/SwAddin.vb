Imports SldWorks
Imports SwConst

Namespace GearTeq
''' <summary>
''' The add-in the CAD host loads. It attaches a handler to every open part and assembly, and to
''' each one opened later, and detaches them all when the host disconnects it.
''' </summary>
Public Class SwAddin
    Implements SWPublished.SwAddin

    Private iSwApp As SldWorks.SldWorks
    ' Maps each open ModelDoc2 to the handler attached to it.
    Private openDocs As New Hashtable

    Public Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean Implements SWPublished.SwAddin.ConnectToSW
        iSwApp = ThisSW
        AddHandler iSwApp.DocumentLoadNotify2, AddressOf SldWorks_DocumentLoadNotify2
        AttachEventsToAllDocuments()
        Return True
    End Function

    Public Function DisconnectFromSW() As Boolean Implements SWPublished.SwAddin.DisconnectFromSW
        RemoveHandler iSwApp.DocumentLoadNotify2, AddressOf SldWorks_DocumentLoadNotify2
        Dim docHandlers(openDocs.Count - 1) As DocumentEventHandler
        openDocs.Values.CopyTo(docHandlers, 0)
        For Each docHandler As DocumentEventHandler In docHandlers
            docHandler.DetachEventHandlers()
        Next
        iSwApp = Nothing
        Return True
    End Function

    ' Documents that already have a handler are skipped.
    Private Sub AttachEventsToAllDocuments()
        Dim modDoc As ModelDoc2 = iSwApp.GetFirstDocument
        While modDoc IsNot Nothing
            If Not openDocs.Contains(modDoc) Then
                AttachModelDocEventHandler(modDoc)
            End If
            modDoc = modDoc.GetNext
        End While
    End Sub

    Private Sub AttachModelDocEventHandler(ByVal modDoc As ModelDoc2)
        Dim docHandler As DocumentEventHandler
        Select Case modDoc.GetType
            Case swDocumentTypes_e.swDocPART
                docHandler = New PartEventHandler
            Case swDocumentTypes_e.swDocASSEMBLY
                docHandler = New AssemblyEventHandler
            Case Else
                Exit Sub
        End Select
        docHandler.Init(iSwApp, Me, modDoc)
        docHandler.AttachEventHandlers()
        openDocs.Add(modDoc, docHandler)
    End Sub

    Public Sub DetachModelEventHandler(ByVal modDoc As ModelDoc2)
        openDocs.Remove(modDoc)
    End Sub

    Function SldWorks_DocumentLoadNotify2(ByVal docTitle As String, ByVal docPath As String) As Integer
        AttachEventsToAllDocuments()
    End Function
End Class
End Namespace
