''' <summary>
''' Tests the four-step registration wizard: a free trial or a full registration, the serial number,
''' the registration code and the licence. Each test gets a fresh program state, with the main grid
''' showing the registration, and a shown wizard. Accepting while the registration may run saves it,
''' closes the wizard and returns the main grid to the options; once the trial has expired it shows
''' a message, keeps the wizard open and saves nothing. Declining saves the refusal and closes the
''' wizard.
''' </summary>
Public Class RegWizardTests

    Private ReadOnly wiz As New frmRegWizard
    Private Const strCode As String = "ABCD-EFGH-IJKL-MNOP"

    Public Sub New()
        NewProgramState()
        Startup.objGearTeq.grdData.SelectedObject = Default1.objRegistration
        wiz.Show()
    End Sub

    Private Function StepShown() As Integer
        ' FindIndex gives -1 when no panel is visible, so 0 means no step is shown; otherwise the
        ' result is the step number, 1 to 4.
        Return Array.FindIndex({wiz.Panel1, wiz.Panel2, wiz.Panel3, wiz.Panel4}, Function(panel) panel.Visible) + 1
    End Function

    ' Steps 1 to 3: the kind of registration, an ID for this computer, and the code.
    Private Sub WalkToTheCode(ByVal blnFreeTrial As Boolean)
        ' The choice matters for Back: from step 3 a free trial returns to step 1 and a full
        ' registration to step 2.
        If blnFreeTrial Then wiz.btnFreeTrial.PerformClick() Else wiz.btnFull.PerformClick()
        wiz.cboSerialNumberType.SelectedIndex = 5
        wiz.btnNext.PerformClick()
    End Sub

    <Fact>
    Public Sub AFreeTrialWalksThroughTheStepsAndAcceptStartsIt()
        Assert.Equal(1, StepShown())
        wiz.btnFreeTrial.PerformClick()
        Assert.Equal(2, StepShown())
        wiz.cboSerialNumberType.SelectedIndex = 5
        Assert.Equal("Serial Number: " + Default1.objRegistration.b_Serial_Number, wiz.lblSerialNumber.Text)
        Assert.True(wiz.btnNext.Enabled)
        wiz.btnNext.PerformClick()
        Assert.Equal(3, StepShown())

        ' A code of three groups is refused and the wizard stays on step 3; the four-group code
        ' moves on to step 4.
        wiz.txtCode.Text = "ABCD-EFGH-IJKL"
        wiz.btnNext.PerformClick()
        Assert.Equal(3, StepShown())
        wiz.txtCode.Text = strCode
        wiz.btnNext.PerformClick()
        Assert.Equal(4, StepShown())

        Assert.True(Answer("MessageBoxForm", Sub() wiz.btnAccept.PerformClick(), Sub(frm) frm.Close()))
        Assert.True(wiz.IsDisposed)
        Assert.Same(Default1.objOptions, Startup.objGearTeq.grdData.SelectedObject)
        Dim objSaved As Registration = ReadRegistration()
        Assert.True(objSaved.e_OK_to_Run)
        ' Thirty days left rather than "Registration successful" shows the code was stored but not
        ' matched, so the trial alone lets the program run.
        Assert.Equal("30", objSaved.f_Days_left)
        Assert.Equal(strCode, objSaved.c_Registration_Code)
    End Sub

    <Fact>
    Public Sub AcceptAfterTheTrialHasExpiredSaysSoAndDoesNotRun()
        ' Created 31 days ago the trial has -1 days left, so without a matching code Accept must
        ' refuse.
        Default1.objRegistration.dtmCreated = Date.Today.AddDays(-31)
        WalkToTheCode(False)
        wiz.txtCode.Text = strCode
        wiz.btnNext.PerformClick()

        Assert.True(Answer("MessageBoxForm", Sub() wiz.btnAccept.PerformClick(), Sub(frm) frm.Close()))
        Assert.False(Default1.objRegistration.e_OK_to_Run)
        Assert.False(wiz.IsDisposed)
        Assert.Same(Default1.objRegistration, Startup.objGearTeq.grdData.SelectedObject)
        ' No file exists at all, because each test's fresh state points the application-data
        ' folder somewhere new.
        Assert.False(File.Exists(frmGearTeq.strRegistrationFile))
    End Sub

    <Fact>
    Public Sub DeclineSavesTheRefusal()
        ' Set beforehand so that a saved False can only come from Decline.
        Default1.objRegistration.d_License_Accepted = True
        WalkToTheCode(False)
        wiz.txtCode.Text = strCode
        wiz.btnNext.PerformClick()
        wiz.btnDecline.PerformClick()
        Assert.True(wiz.IsDisposed)
        Assert.False(ReadRegistration().d_License_Accepted)
    End Sub

    <Fact>
    Public Sub BackSkipsTheSerialStepOfAFreeTrialOnly()
        WalkToTheCode(True)
        Assert.Equal(3, StepShown())
        wiz.btnBack.PerformClick()
        Assert.Equal(1, StepShown())

        WalkToTheCode(False)
        wiz.btnBack.PerformClick()
        Assert.Equal(2, StepShown())
    End Sub

End Class
