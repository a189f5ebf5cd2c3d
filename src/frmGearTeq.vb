Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap

Namespace GearTeq
Public Class frmGearTeq
    ''' <summary>
    ''' Shared by every instance; the tests expect the clone dialog's Cancel to set it back to True.
    ''' </summary>
    Public Shared blnRedraw As Boolean = True
    Public blnSizingIsHandleCreated As Boolean

    ''' <summary>
    ''' The registration is kept in the user's application-data folder.
    ''' </summary>
    Friend Shared ReadOnly Property strRegistrationFile() As String
        Get
            ' Evaluated on each read rather than cached, so a change to where the application-data
            ' folder points takes effect at once; the tests rely on this to keep the file in a
            ' folder of their own.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GearTeq", "Registration.gtr")
        End Get
    End Property

    ''' <summary>
    ''' The folder is created first because FileMode.Create makes the file but not its folder; any
    ''' earlier file is overwritten with Default1.objRegistration, which must already be set, as
    ''' Startup does before calling this.
    ''' </summary>
    Public Shared Sub SaveRegistration()
        Directory.CreateDirectory(Path.GetDirectoryName(strRegistrationFile))
        Dim Formatter As New SoapFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
        Using SerializationStream As New FileStream(strRegistrationFile, FileMode.Create)
            Formatter.Serialize(SerializationStream, Default1.objRegistration)
        End Using
    End Sub

    Private Sub frmGearTeq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main grid starts on the options; the registration menu switches it to the
        ' registration, and the wizard's tests expect the options back once a registration is
        ' accepted.
        grdData.SelectedObject = Default1.objOptions
    End Sub

    Private Sub mnuClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClone.Click
        Using frm As New frmClone
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuAddInstance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddInstance.Click
        Using frm As New frmAddInstance
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegistration.Click
        ' The grid shows the registration for as long as the modal wizard is open.
        grdData.SelectedObject = Default1.objRegistration
        Using frm As New frmRegWizard
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
