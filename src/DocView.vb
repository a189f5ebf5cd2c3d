Namespace GearTeq
Partial Public Class DocView

    ''' <summary>
    ''' Subscribes this object to the view's destroy and repaint events; DetachEventHandlers undoes
    ''' both.
    ''' </summary>
    Public Function AttachEventHandlers() As Boolean
        AddHandler iModelView.DestroyNotify2, AddressOf Me.ModelView_DestroyNotify2
        AddHandler iModelView.RepaintNotify, AddressOf Me.ModelView_RepaintNotify
        Return True
    End Function

    ''' <summary>
    ''' After removing both handlers it has parentDoc drop this view; both functions always return
    ''' True.
    ''' </summary>
    Public Function DetachEventHandlers() As Boolean
        RemoveHandler iModelView.DestroyNotify2, AddressOf Me.ModelView_DestroyNotify2
        RemoveHandler iModelView.RepaintNotify, AddressOf Me.ModelView_RepaintNotify
        parentDoc.DetachModelViewEventHandler(iModelView)
        Return True
    End Function

End Class
End Namespace
