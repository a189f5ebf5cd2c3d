''' <summary>
''' Runs Startup.Main end to end, and the main window's menu, checking which windows open and what
''' registration state results. The constructor builds fresh program state and closes the main
''' window it creates, so each test starts without one. SaveAccepted stores a registration before
''' the run. RunMain then pumps Main while an Application.Idle handler deals with each newly opened
''' form. The objShown field carries the grid's selected object out to the assertions.
''' </summary>
Public Class StartupTests

    Public Sub New()
        NewProgramState()
        Startup.objGearTeq.Close()
    End Sub

    Private objShown As Object

    ' Sub Main runs until its last window closes. Each window it opens is noted once it idles: the
    ' wizard is handed to walkWizard, the main window's grid is read and the window closed.
    Private Function RunMain(ByVal walkWizard As Action(Of frmRegWizard)) As List(Of String)
        Dim colOpened As New List(Of String)
        Dim handler As EventHandler =
            Sub(sender, e)
                For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    ' Forms are tracked by type name, so a form still open on a later idle pass is
                    ' handled only once, and the returned list keeps first-seen order.
                    If colOpened.Contains(frm.GetType().Name) Then Continue For
                    colOpened.Add(frm.GetType().Name)
                    If TypeOf frm Is frmRegWizard Then
                        walkWizard(frm)
                    Else
                        If TypeOf frm Is frmGearTeq Then objShown = CType(frm, frmGearTeq).grdData.SelectedObject
                        frm.Close()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, handler
        Try
            Startup.Main()
        Finally
            ' Removing the handler in Finally keeps it from outliving the run even when Main
            ' throws.
            RemoveHandler Application.Idle, handler
        End Try
        Return colOpened
    End Function

    Private Sub SaveAccepted(ByVal intDaysAgo As Integer)
        Default1.objRegistration.d_License_Accepted = True
        ' Backdating the creation date places the record inside or past the trial. The tests
        ' expect 30 days in all, so 3 days ago leaves 27 and 40 days ago ends it.
        Default1.objRegistration.dtmCreated = Date.Today.AddDays(-intDaysAgo)
        frmGearTeq.SaveRegistration()
        ' Clearing the in-memory record means values asserted after Main must come from what
        ' SaveRegistration stored.
        Default1.objRegistration = Nothing
    End Sub

    <Fact>
    Public Sub MainInsideAnAcceptedTrialReadsItBackAndRunsTheMainWindowAtOnce()
        Default1.objRegistration.c_Registration_Code = "ABCD-EFGH-IJKL-MNOP"
        SaveAccepted(3)

        Assert.Equal({"frmGearTeq"}, RunMain(Sub(wiz) wiz.Close()))

        Assert.Equal("ABCD-EFGH-IJKL-MNOP", Default1.objRegistration.c_Registration_Code)
        Assert.Equal(27, Default1.objRegistration.intDaysLeft)
        Assert.Same(Default1.objOptions, objShown)
    End Sub

    <Fact>
    Public Sub MainAfterTheTrialHasEndedShowsTheWizardAndNeverTheMainWindow()
        SaveAccepted(40)

        ' Only the wizard opens, and closing it without accepting leaves the expired registration
        ' not OK to run.
        Assert.Equal({"frmRegWizard"}, RunMain(Sub(wiz) wiz.Close()))
        Assert.False(Default1.objRegistration.e_OK_to_Run)
    End Sub

    <Fact>
    Public Sub AFirstStartKeepsTheTrialAndRunsTheMainWindowOnceTheWizardAcceptsIt()
        Default1.objRegistration = Nothing

        Dim colOpened As List(Of String) = RunMain(
            Sub(wiz)
                Assert.Equal(30, ReadRegistration().intDaysLeft)
                Assert.False(Default1.objRegistration.e_OK_to_Run)
                wiz.btnFreeTrial.PerformClick()
                wiz.cboSerialNumberType.SelectedIndex = 5
                wiz.btnNext.PerformClick()
                wiz.txtCode.Text = "ABCD-EFGH-IJKL-MNOP"
                wiz.btnNext.PerformClick()
                wiz.btnAccept.PerformClick()
            End Sub)

        ' Accepting shows a message box before the main window opens.
        Assert.Equal({"frmRegWizard", "MessageBoxForm", "frmGearTeq"}, colOpened)
        Assert.True(ReadRegistration().e_OK_to_Run)
        Assert.Same(Default1.objOptions, objShown)
    End Sub

    <Fact>
    Public Sub TheMenuOpensEachDialog()
        NewProgramState()
        Dim objGearTeq As frmGearTeq = Startup.objGearTeq
        Assert.True(Answer("frmClone", Sub() objGearTeq.mnuClone.PerformClick(), Sub(frm) frm.Close()))
        Assert.True(Answer("frmAddInstance", Sub() objGearTeq.mnuAddInstance.PerformClick(), Sub(frm) frm.Close()))
        ' This local shadows the field, since this dialog is opened from the menu rather than
        ' through RunMain.
        Dim objShown As Object = Nothing
        Assert.True(Answer("frmRegWizard", Sub() objGearTeq.mnuRegistration.PerformClick(),
                           Sub(frm)
                               objShown = objGearTeq.grdData.SelectedObject
                               frm.Close()
                           End Sub))
        Assert.Same(Default1.objRegistration, objShown)
    End Sub

End Class
