' Runs a four-page registration wizard. Four panels share one spot, and SetWindow shows one at a
' time while recording the current page in m_intStep, which btnNext and btnBack read to decide
' where to go. Page 1 chooses between a free trial and the full version. Page 2 picks a
' serial-number type. Page 3 takes a registration code. Page 4 accepts or declines the license.
' Every choice is written straight into the shared Default1.objRegistration object, and accepting
' or declining persists it through frmGearTeq.SaveRegistration before the form closes.
Imports SWGearTeq
Imports System.IO
Imports System.Windows.Forms
Imports System.DirectoryServices
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters
Imports System.Security.Permissions

Namespace GearTeq
Public Class frmRegWizard
    ''' <summary>
    ''' Current wizard page, from 1 to 4 once Load has called SetWindow(1). btnNext branches on it,
    ''' and btnBack steps it down.
    ''' </summary>
    Private m_intStep As Short = 0   'counts the steps
    ''' <summary>
    ''' Only btnBack reads this flag, so that a trial user stepping back is not shown the
    ''' serial-number type page.
    ''' </summary>
    Private m_blnFreeTrial As Boolean = False    'set to true if the free trial button is selected

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        DialogResult = Windows.Forms.DialogResult.OK    'when user clicks the OK button they are clocing the form
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel    'when the user clicks cancel set the form to cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills the type list, stacks the panels and opens on page 1.
    ''' </summary>
    Private Sub frmRegWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'populate control with registration types
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Please_Select.ToString)
        ' Items are added in the same order as the index-to-enum mapping in
        ' cboSerialNumberType_SelectedIndexChanged_1, so any reordering here must be mirrored
        ' there. Index 0 is the placeholder that btnNext rejects.
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Use_SolidWorks_serial_number.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Create_a_serial_number_to_work_with_the_SNL.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Use_an_AKS_NetHASP.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Use_a_SneakerNetHASP.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Create_an_ID_for_this_computer.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Use_CAMWorks_ID.ToString)
        cboSerialNumberType.Items.Add(Registration.SerialNumberType.Use_PowerCAM_ID.ToString)

        ' set forms positions
        Panel1.Top = 12
        ' Every panel gets the same top-left corner, so switching pages only needs visibility
        ' changes in SetWindow.
        Panel1.Left = 12
        Panel2.Top = 12
        Panel2.Left = 12
        Panel3.Top = 12
        Panel3.Left = 12
        Panel4.Top = 12
        Panel4.Left = 12

        ' Pre-fills any stored code. An empty one is replaced by prompt text, which then goes
        ' through the length check on page 3 like any other input.
        txtCode.Text = Default1.objRegistration.c_Registration_Code
        If txtCode.Text = "" Then
            txtCode.Text = "Enter registration code here"
        End If
        SetWindow(1)

    End Sub
    ''' <summary>
    ''' Hides all four panels first, so at most one is visible. An index outside 1 to 4 still
    ''' updates m_intStep but leaves every panel hidden.
    ''' </summary>
    Private Sub SetWindow(ByVal intIndex As Int16) ' This controls which window is visible
        m_intStep = intIndex
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False
        Select Case intIndex
            Case 1
                ProgressBar1.Value = 10
                Panel1.Visible = True
            Case 2
                ProgressBar1.Value = 100
                Panel2.Visible = True
            Case 3
                ProgressBar1.Value = 200
                Panel3.Visible = True
            Case 4
                ProgressBar1.Value = 300
                Panel4.Visible = True
        End Select

    End Sub
    Private Sub btnFreeTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreeTrial.Click

        m_blnFreeTrial = True
        ' A trial fixes the licensing type without using the combo box, and the property grid is
        ' refreshed to show the new value.
        Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_SolidWorks_serial_number
        objGearTeq.grdData.Refresh()
        SetWindow(2)

    End Sub

    Private Sub btnFull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFull.Click
        ' make the form so that it can run the full version
        m_blnFreeTrial = False
        SetWindow(2)
    End Sub

    Private Sub cboSerialNumberType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSerialNumberType.Click

    End Sub

    Private Sub cboSerialNumberType_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSerialNumberType.DropDownClosed
        If cboSerialNumberType.SelectedIndex > 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Pages 1 and 4 ignore Next. Page 1 advances only through the trial or full buttons.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Select Case m_intStep
            Case 0
                Exit Sub    ' Nothing should happen
            Case 1
                Exit Sub
            Case 2
                'test if valid
                If cboSerialNumberType.SelectedIndex < 1 Then
                    MessageBox.Show("Please select a registration type.", "GearTeq", _
                    System.Windows.Forms.MessageBoxButtons.OK)
                    Exit Sub
                Else
                    SetWindow(3)
                End If
            Case 3
                ' We are running SNL here
                Default1.objRegistration.c_Registration_Code = txtCode.Text
                ' Length decides the outcome. A 14-character code must pass RegSerialMatch, a
                ' 19-character code moves straight to the license page, and any other length (for
                ' example 10) leaves the wizard on page 3 with no message.
                Select Case txtCode.Text.Length
                    Case 14
                        ' Checks the code against the stored serial number and the running
                        ' application's major version number.
                        If Default1.objRegistration.RegSerialMatch(Default1.objRegistration.b_Serial_Number, txtCode.Text, My.Application.Info.Version.Major) Then
                            SetWindow(4)    ' done with registration series
                        Else
                            Exit Sub
                        End If

                    Case 19
                        SetWindow(4)    ' done with registration series
                    Case Else
                        Exit Sub
                End Select


            Case 4
                ' completed registration, enjoy
        End Select


    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        ' The license text is expected beside the executable and is opened with whatever program
        ' the shell associates with .txt files.
        Dim strFile As String = Application.StartupPath + "\LicenseGTQ.txt"
        If File.Exists(strFile) Then
            Try
                System.Diagnostics.Process.Start(strFile)
            Catch ex As Exception
                MessageBox.Show("The GearTeq license could not be displayed.", "GearTeq", _
                MessageBoxButtons.OK)
            End Try

        Else
            MessageBox.Show("The " + Application.StartupPath + "\LicenseGTQ.txt license file could not be located.", "GearTeq", _
            MessageBoxButtons.OK)
        End If
    End Sub

    'This determines if the license is good or not
    'If yes then it quits the software and sets protgam to the same flage
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' Acceptance is recorded before e_OK_to_Run is read.
        Default1.objRegistration.d_License_Accepted = True
        If Default1.objRegistration.e_OK_to_Run Then
            objGearTeq.grdData.SelectedObject = Default1.objOptions
            ' f_Days_left is a string. It holds either this exact phrase or a day count that gets
            ' spliced into the message.
            If Default1.objRegistration.f_Days_left = "Registration successful" Then
                MessageBox.Show("The full version is being initiated.", "GearTeq", _
                System.Windows.Forms.MessageBoxButtons.OK)
            Else
                MessageBox.Show("The full version is being initiated.  There are " + Default1.objRegistration.f_Days_left + " days left.", "GearTeq", _
                System.Windows.Forms.MessageBoxButtons.OK)
            End If
            ' The registration is saved before the form closes. DialogResult is not set on this
            ' path.
            frmGearTeq.SaveRegistration()
            Me.Close()
        Else
            ' When running is not allowed but intDaysLeft is 1 or more, nothing is shown and the
            ' form stays open.
            If Default1.objRegistration.intDaysLeft < 1 Then
                MessageBox.Show("The temporary license has expired.  Please contact your reseller or Oblavio about purchasing GearTeq. " + _
                                Default1.objRegistration.intDaysLeft.ToString + vbCrLf + "Serial Number: " + _
                                Default1.objRegistration.b_Serial_Number + "  Registration code: " + Default1.objRegistration.c_Registration_Code, "GearTeq", _
                                System.Windows.Forms.MessageBoxButtons.OK)
            End If
        End If

    End Sub

    Private Sub btnDecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecline.Click
        ' A decline is saved too, so the refusal persists after the form closes.
        Default1.objRegistration.d_License_Accepted = False
        frmGearTeq.SaveRegistration()
        Me.Close()
    End Sub
    'Sets type of SN for registration
    Private Sub cboSerialNumberType_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSerialNumberType.SelectedIndexChanged
        ' Index N maps to the Nth item added in Load. For example, index 2 sets
        ' Create_a_serial_number_to_work_with_the_SNL.
        Select Case cboSerialNumberType.SelectedIndex
            Case 0
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Please_Select
            Case 1
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_SolidWorks_serial_number
            Case 2
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Create_a_serial_number_to_work_with_the_SNL
            Case 3
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_an_AKS_NetHASP
            Case 4
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_a_SneakerNetHASP
            Case 5
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Create_an_ID_for_this_computer
            Case 6
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_CAMWorks_ID
            Case 7
                Default1.objRegistration.a_Licensing = Registration.SerialNumberType.Use_PowerCAM_ID
        End Select
        ' Next is enabled only when b_Serial_Number, read after a_Licensing has just been set, is
        ' exactly 19 characters long. Any other value is shown as-is, without the label prefix.
        If Default1.objRegistration.b_Serial_Number.Length = 19 Then
            lblSerialNumber.Text = "Serial Number: " + Default1.objRegistration.b_Serial_Number
            btnNext.Enabled = True
        Else
            lblSerialNumber.Text = Default1.objRegistration.b_Serial_Number
            btnNext.Enabled = False
        End If
        objGearTeq.grdData.Refresh()

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Steps back one page, with 1 as the floor. For example, a trial user on page 3 drops to
        ' 2, which the check below turns into 1, so the serial-type page is skipped.
        m_intStep -= 1
        If m_intStep < 1 Then
            m_intStep = 1
        End If
        If m_blnFreeTrial And m_intStep = 2 Then
            m_intStep = 1
        End If
        SetWindow(m_intStep)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Points the user to an email helper elsewhere in the application as the way to request a
        ' code.
        MessageBox.Show("Need a registration code?  Fill out the registration information in the GearTeq form and click on the GearTrax menu Help>Create Email with registration information.", "GearTeq", _
        MessageBoxButtons.OK)
    End Sub

    Private Sub lblSN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
End Namespace
