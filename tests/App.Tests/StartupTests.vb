Public Class StartupTests

    Public Sub New()
        NewProgramState()
        Startup.objGearTeq.Close()
    End Sub

    ' Sub Main runs the main window until it closes: the window is read and closed once it idles.
    Private Function RunMain() As Object
        Dim objShown As Object = Nothing
        Assert.True(Answer("frmGearTeq", AddressOf Startup.Main,
                           Sub(frm)
                               objShown = CType(frm, frmGearTeq).grdData.SelectedObject
                               frm.Close()
                           End Sub))
        Return objShown
    End Function

    <Fact>
    Public Sub MainReadsBackTheSavedRegistrationAndShowsTheOptions()
        Default1.objRegistration.c_Registration_Code = "ABCD-EFGH-IJKL-MNOP"
        Default1.objRegistration.d_License_Accepted = True
        Default1.objRegistration.dtmCreated = Date.Today.AddDays(-3)
        frmGearTeq.SaveRegistration()
        Default1.objRegistration = Nothing

        Dim objShown As Object = RunMain()

        Assert.Equal("ABCD-EFGH-IJKL-MNOP", Default1.objRegistration.c_Registration_Code)
        Assert.True(Default1.objRegistration.d_License_Accepted)
        Assert.Equal(27, Default1.objRegistration.intDaysLeft)
        Assert.Same(Default1.objOptions, objShown)
    End Sub

    <Fact>
    Public Sub MainWithoutARegistrationStartsTheTrialAndKeepsIt()
        Default1.objRegistration = Nothing

        RunMain()

        Assert.Equal(30, Default1.objRegistration.intDaysLeft)
        Assert.False(Default1.objRegistration.e_OK_to_Run)
        Assert.Equal(30, ReadRegistration().intDaysLeft)
    End Sub

    <Fact>
    Public Sub TheMenuOpensEachDialog()
        NewProgramState()
        Dim objGearTeq As frmGearTeq = Startup.objGearTeq
        Assert.True(Answer("frmClone", Sub() objGearTeq.mnuClone.PerformClick(), Sub(frm) frm.Close()))
        Assert.True(Answer("frmAddInstance", Sub() objGearTeq.mnuAddInstance.PerformClick(), Sub(frm) frm.Close()))
        Dim objShown As Object = Nothing
        Assert.True(Answer("frmRegWizard", Sub() objGearTeq.mnuRegistration.PerformClick(),
                           Sub(frm)
                               objShown = objGearTeq.grdData.SelectedObject
                               frm.Close()
                           End Sub))
        Assert.Same(Default1.objRegistration, objShown)
    End Sub

End Class
