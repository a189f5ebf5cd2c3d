Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap

Namespace GearTeq
Public Module Startup
    Public objGearTeq As frmGearTeq

    Public Sub Main()
        ' The registration is kept from one start to the next, so the trial counts from the first.
        If File.Exists(frmGearTeq.strRegistrationFile) Then
            Dim Formatter As New SoapFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
            Using SerializationStream As New FileStream(frmGearTeq.strRegistrationFile, FileMode.Open)
                Default1.objRegistration = Formatter.Deserialize(SerializationStream)
            End Using
        Else
            Default1.objRegistration = New Registration
            frmGearTeq.SaveRegistration()
        End If
        Default1.objOptions = New Options
        objGearTeq = New frmGearTeq
        ' Until the licence is accepted and the trial or a registration code allows it, the wizard comes first.
        If Not Default1.objRegistration.e_OK_to_Run Then
            Using frm As New frmRegWizard
                frm.ShowDialog()
            End Using
            If Not Default1.objRegistration.e_OK_to_Run Then Exit Sub
        End If
        Application.Run(objGearTeq)
    End Sub
End Module
End Namespace
