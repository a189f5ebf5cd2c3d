Namespace GearTeq
''' <summary>
''' The base of the dialogs that add a component: a grid showing the component and a Cancel button.
''' </summary>
Public Class frmAddBase

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
