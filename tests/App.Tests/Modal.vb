Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared by the tests: a program state of their own, and answers to the modal dialogs that would
' otherwise block them.
Friend Module Modal

    ' The registration is saved in a folder of the tests' own, never the user's.
    Sub NewProgramState()
        For Each frm In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Close()
        Next
        Dim strConfig As String = Path.Combine(Path.GetTempPath(), "GearTeqTests" + Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strConfig)
        Default1.colComponents.Clear()
        Default1.objActiveComponent = Nothing
        Default1.objRegistration = New Registration
        Default1.objOptions = New Options
        Startup.objGearTeq = New frmGearTeq
        Startup.objGearTeq.Show()
    End Sub

    ''' <summary>
    ''' Runs opener; the first time the UI idles with a form whose type is named strTypeName open,
    ''' that form is handed to answer. Returns whether it was.
    ''' </summary>
    Function Answer(ByVal strTypeName As String, ByVal opener As Action, ByVal answerIt As Action(Of Form)) As Boolean
        Dim blnAnswered As Boolean = False
        Dim handler As EventHandler = Nothing
        handler = Sub(sender, e)
                      Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = strTypeName)
                      If frm Is Nothing Then Exit Sub
                      RemoveHandler Application.Idle, handler
                      blnAnswered = True
                      answerIt(frm)
                  End Sub
        AddHandler Application.Idle, handler
        Try
            opener()
        Finally
            RemoveHandler Application.Idle, handler
        End Try
        Return blnAnswered
    End Function

    ' Picks a file in the open-file dialog, as a user types its path and clicks Open.
    Sub PickFile(ByVal dialog As Form, ByVal strFile As String)
        Dim controls As List(Of Control) = dialog.Controls.Cast(Of Control)().ToList()
        controls.First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
        CType(controls.First(Function(c) TypeOf c Is Button AndAlso c.Text = "Open"), Button).PerformClick()
    End Sub

    Sub WriteGtc(ByVal strFile As String, ByVal objComponent As Object)
        Using stream As New FileStream(strFile, FileMode.Create)
            Dim Formatter As New SoapFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
            Formatter.Serialize(stream, objComponent)
        End Using
    End Sub

End Module

Friend Module Saved

    Function ReadRegistration() As Registration
        Using stream As New FileStream(frmGearTeq.strRegistrationFile, FileMode.Open)
            Return New SoapFormatter(Nothing, New StreamingContext(StreamingContextStates.File)).Deserialize(stream)
        End Using
    End Function

End Module
