Namespace GearTeq
''' <summary>
''' The program's options, shown in the main window's grid.
''' </summary>
Public Class Options
    Private m_blnShowParabolic As Boolean

    Public Property blnShowParabolic() As Boolean
        Get
            Return m_blnShowParabolic
        End Get
        Set(ByVal value As Boolean)
            m_blnShowParabolic = value
        End Set
    End Property
End Class
End Namespace
