' Ties a SOLIDWORKS part or assembly document to per-view handler objects inside the add-in. A
' caller picks PartEventHandler or AssemblyEventHandler, calls Init to store the application,
' add-in and document, then calls AttachEventHandlers. That call subscribes to the document's
' destroy and selection events and wraps each model view in a DocView kept in the shared
' openModelViews table. When the document is destroyed, DetachEventHandlers unsubscribes, tears
' down each tracked view handler and then passes the document to the add-in's
' DetachModelEventHandler.
Imports System
Imports SldWorks
Imports SwConst
Imports SWPublished
Imports System.Collections

Namespace GearTeq

    Public Class DocumentEventHandler
        Protected userAddin As SwAddin
        Protected iDocument As ModelDoc2
        Protected iSwApp As SldWorks.SldWorks
        ''' <summary>
        ''' Maps each ModelView to the DocView built for it; ConnectModelViews checks these keys so
        ''' that a view is never wrapped twice.
        ''' </summary>
        Protected openModelViews As New Hashtable

        ''' <summary>
        ''' The base versions do nothing and return False; subclasses override Init,
        ''' AttachEventHandlers and DetachEventHandlers, and Init must run first because the other
        ''' two use the fields it sets.
        ''' </summary>
        Public Overridable Function Init(ByVal sw As SldWorks.SldWorks, ByVal addin As GearTeq.SwAddin, ByVal model As SldWorks.ModelDoc2) As Boolean

        End Function

        Public Overridable Function AttachEventHandlers() As Boolean

        End Function

        Public Overridable Function DetachEventHandlers() As Boolean

        End Function

        ''' <summary>
        ''' Walks the document's view chain from GetFirstModelView through GetNext until Nothing,
        ''' creating, initialising and attaching a DocView for each view not yet in openModelViews.
        ''' Calling it again after more views open adds only the new ones. No result is assigned, so
        ''' it returns False.
        ''' </summary>
        Public Function ConnectModelViews() As Boolean

            Dim mView As ModelView

            mView = iDocument.GetFirstModelView

            While Not mView Is Nothing

                If Not openModelViews.Contains(mView) Then

                    Dim mViewHandler As DocView

                    mViewHandler = New DocView
                    mViewHandler.Init(userAddin, mView, Me)
                    mViewHandler.AttachEventHandlers()

                    openModelViews.Add(mView, mViewHandler)

                End If

                mView = mView.GetNext

            End While

        End Function

        Public Function DisconnectModelViews() As Boolean

            Dim mView As ModelView
            ' Sized to the current count; with no tracked views the bounds are 0 to -1, which
            ' gives an empty array and no loop passes.
            Dim myKeys(openModelViews.Count - 1)
            Dim mViewHdlr As DocView

            ' Keys are copied out first because removing entries from the Hashtable while
            ' enumerating its Keys collection would invalidate that enumeration.
            openModelViews.Keys.CopyTo(myKeys, 0)

            For Each mView In myKeys

                mViewHdlr = openModelViews.Item(mView)
                mViewHdlr.DetachEventHandlers()
                openModelViews.Remove(mView)

                mViewHdlr = Nothing
                mView = Nothing

            Next

        End Function

        ''' <summary>
        ''' Drops the table entry for one view without calling its handler's DetachEventHandlers; a
        ''' view that is not in the table is ignored.
        ''' </summary>
        Public Sub DetachModelViewEventHandler(ByVal mView As ModelView)
            Dim mViewHandler As DocView

            If openModelViews.Contains(mView) Then

                mViewHandler = openModelViews.Item(mView)
                openModelViews.Remove(mView)

                mView = Nothing
                mViewHandler = Nothing

            End If

        End Sub

    End Class
    Public Class PartEventHandler
        Inherits DocumentEventHandler

        Private WithEvents iPart As PartDoc

        Public Overrides Function Init(ByVal sw As SldWorks.SldWorks, ByVal addin As GearTeq.SwAddin, ByVal model As SldWorks.ModelDoc2) As Boolean

            userAddin = addin
            ' model is declared as ModelDoc2, so assigning it to PartDoc relies on late
            ' conversion; iDocument holds the same object for the base-class view walk.
            iPart = model
            iDocument = iPart
            iSwApp = sw

        End Function

        ''' <summary>
        ''' Event subscriptions come first, and then the views that already exist are wrapped.
        ''' </summary>
        Public Overrides Function AttachEventHandlers() As Boolean
            AddHandler iPart.DestroyNotify, AddressOf Me.PartDoc_DestroyNotify
            AddHandler iPart.NewSelectionNotify, AddressOf Me.PartDoc_NewSelectionNotify
            ConnectModelViews()
        End Function

        Public Overrides Function DetachEventHandlers() As Boolean
            RemoveHandler iPart.DestroyNotify, AddressOf Me.PartDoc_DestroyNotify
            RemoveHandler iPart.NewSelectionNotify, AddressOf Me.PartDoc_NewSelectionNotify
            DisconnectModelViews()
            ' Reports this document to the add-in only after its own events and view handlers have
            ' been released.
            userAddin.DetachModelEventHandler(iDocument)
        End Function

        ''' <summary>
        ''' Closing the part triggers the full teardown; the Integer result is left at 0.
        ''' </summary>
        Function PartDoc_DestroyNotify() As Integer

            DetachEventHandlers()

        End Function

        ''' <summary>
        ''' Subscribed but empty, so each selection returns 0 with no action.
        ''' </summary>
        Function PartDoc_NewSelectionNotify() As Integer

        End Function
    End Class
    Public Class AssemblyEventHandler
        Inherits DocumentEventHandler

        Private WithEvents iAssembly As AssemblyDoc

        Public Overrides Function Init(ByVal sw As SldWorks.SldWorks, ByVal addin As GearTeq.SwAddin, ByVal model As SldWorks.ModelDoc2) As Boolean

            userAddin = addin
            iAssembly = model
            iDocument = iAssembly
            iSwApp = sw

        End Function

        ''' <summary>
        ''' Follows the same sequence as the part handler, applied to an AssemblyDoc.
        ''' </summary>
        Public Overrides Function AttachEventHandlers() As Boolean
            AddHandler iAssembly.DestroyNotify, AddressOf Me.AssemblyDoc_DestroyNotify
            AddHandler iAssembly.NewSelectionNotify, AddressOf Me.AssemblyDoc_NewSelectionNotify
            ConnectModelViews()
        End Function

        Public Overrides Function DetachEventHandlers() As Boolean
            RemoveHandler iAssembly.DestroyNotify, AddressOf Me.AssemblyDoc_DestroyNotify
            RemoveHandler iAssembly.NewSelectionNotify, AddressOf Me.AssemblyDoc_NewSelectionNotify
            DisconnectModelViews()
            userAddin.DetachModelEventHandler(iDocument)
        End Function

        Function AssemblyDoc_DestroyNotify() As Integer

            DetachEventHandlers()

        End Function

        Function AssemblyDoc_NewSelectionNotify() As Integer

        End Function

    End Class
    Partial Public Class DocView

        Private WithEvents iModelView As ModelView
        Private userAddin As SwAddin
        Private parentDoc As DocumentEventHandler

        ''' <summary>
        ''' Only records the add-in, the wrapped view and the owning document handler;
        ''' ConnectModelViews calls AttachEventHandlers separately afterwards.
        ''' </summary>
        Public Function Init(ByVal addin As GearTeq.SwAddin, ByVal mView As SldWorks.ModelView, ByVal parent As DocumentEventHandler) As Boolean

            userAddin = addin
            iModelView = mView
            parentDoc = parent

        End Function

        ''' <summary>
        ''' When the view is destroyed, it detaches its own handlers.
        ''' </summary>
        Function ModelView_DestroyNotify2(ByVal destroyTYpe As Integer) As Integer
            DetachEventHandlers()
        End Function

        Function ModelView_RepaintNotify(ByVal repaintTYpe As Integer) As Integer

        End Function

    End Class

End Namespace
