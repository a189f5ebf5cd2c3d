Imports System.Text.RegularExpressions

Public Class RegistrationTests

    ''' <summary>
    ''' A new Registration for each test, created today, so it starts with 30 days left.
    ''' </summary>
    Private ReadOnly objRegistration As New Registration

    <Fact>
    Public Sub EachSerialNumberTypeGivesItsSerialOrSaysWhyThereIsNone()
        objRegistration.a_Licensing = Registration.SerialNumberType.Create_an_ID_for_this_computer
        Dim strID As String = objRegistration.b_Serial_Number
        ' The ID is four groups of four hex digits taken from a hash of the machine name; it is
        ' the same on each read and for both kinds that make one.
        Assert.Matches("^[0-9A-F]{4}(-[0-9A-F]{4}){3}$", strID)
        Assert.Equal(strID, objRegistration.b_Serial_Number)
        objRegistration.a_Licensing = Registration.SerialNumberType.Create_a_serial_number_to_work_with_the_SNL
        Assert.Equal(strID, objRegistration.b_Serial_Number)

        For Each kind In {Registration.SerialNumberType.Use_SolidWorks_serial_number, Registration.SerialNumberType.Use_an_AKS_NetHASP,
                          Registration.SerialNumberType.Use_a_SneakerNetHASP, Registration.SerialNumberType.Use_CAMWorks_ID,
                          Registration.SerialNumberType.Use_PowerCAM_ID, Registration.SerialNumberType.Please_Select}
            objRegistration.a_Licensing = kind
            ' An ID is 19 characters, four groups of four and three dashes, so each other kind
            ' must return a sentence instead.
            Assert.NotEqual(19, objRegistration.b_Serial_Number.Length)
        Next
        Assert.Contains("select", objRegistration.b_Serial_Number)
        objRegistration.a_Licensing = Registration.SerialNumberType.Use_a_SneakerNetHASP
        Assert.Contains("SneakerNetHASP", objRegistration.b_Serial_Number)
    End Sub

    <Fact>
    Public Sub TheLicenceServerRefusesEveryCode()
        objRegistration.a_Licensing = Registration.SerialNumberType.Create_an_ID_for_this_computer
        objRegistration.c_Registration_Code = "ABCD-EFGH-IJKL-MNOP"
        ' A malformed code and a well-formed one are both expected to be refused, so f_Days_left
        ' falls back to the day count, still 30 on the day of creation.
        Assert.False(objRegistration.RegSerialMatch(objRegistration.b_Serial_Number, "ABCD-EFGH-IJKL", 1))
        Assert.False(objRegistration.RegSerialMatch(objRegistration.b_Serial_Number, objRegistration.c_Registration_Code, 1))
        Assert.Equal("30", objRegistration.f_Days_left)
    End Sub

    ' The trial runs 30 whole days from the day the registration was created, once accepted.
    <Theory>
    <InlineData(0, True, 30, True)>
    <InlineData(0, False, 30, False)>
    <InlineData(29, True, 1, True)>
    <InlineData(30, True, 0, False)>
    <InlineData(31, True, -1, False)>
    Public Sub TheTrialRunsThirtyDaysOnceTheLicenceIsAccepted(ByVal intDaysAgo As Integer, ByVal blnAccepted As Boolean, ByVal intDaysLeft As Integer, ByVal blnOKToRun As Boolean)
        ' Whole days count: created 29 days ago leaves 1 and runs, 30 leaves 0 and stops because
        ' e_OK_to_Run needs more than zero days, and a licence not accepted stops it even on day
        ' 0.
        objRegistration.dtmCreated = Date.Today.AddDays(-intDaysAgo)
        objRegistration.d_License_Accepted = blnAccepted
        Assert.Equal(intDaysLeft, objRegistration.intDaysLeft)
        Assert.Equal(intDaysLeft.ToString, objRegistration.f_Days_left)
        Assert.Equal(blnOKToRun, objRegistration.e_OK_to_Run)
    End Sub

End Class
