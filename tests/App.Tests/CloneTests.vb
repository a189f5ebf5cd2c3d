''' <summary>
''' Tests the clone dialog, which opens a master component from a SOAP-serialized .gtc file and adds
''' it to the program. A file holding one of the program's components is shown in the dialog's grid
''' and enables Clone, which adds it, makes it active, shows it in the main grid and closes the
''' dialog. Text, another program type or a library type leaves Clone disabled and the grid empty.
''' Each test runs on a fresh program state with temporary files of its own, and one checks where
''' the controls sit after a resize.
''' </summary>
Public Class CloneTests

    Public Sub New()
        NewProgramState()
    End Sub

    ' Opens strFile with the Open Master button, answering its file dialog as a user would, and the
    ' message that a file holding no component brings.
    Private Shared Sub OpenMaster(ByVal dlg As frmClone, ByVal strFile As String)
        ' While btnOpen's click is blocked in the file dialog, both handlers wait on idle; the
        ' outer one must find the file dialog and pick the file, while the inner one only closes a
        ' message box if one appears, since its result is not checked.
        Assert.True(Answer("DialogForm", Sub() Answer("MessageBoxForm", Sub() dlg.btnOpen.PerformClick(), Sub(frm) frm.Close()),
                           Sub(frm) PickFile(frm, strFile)))
    End Sub

    Private Shared Function TempFile(ByVal strExtension As String) As String
        ' A new GUID on each call keeps the files of different tests and runs apart.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + strExtension)
    End Function

    <Theory>
    <InlineData(GetType(Spur))>
    <InlineData(GetType(Sprocket))>
    Public Sub ClonesAComponentReadBackFromAGtcFile(ByVal kind As Type)
        Dim objMaster As HubBore = Activator.CreateInstance(kind)
        objMaster.strName = "Master"
        ' Two instances, so the add-instance list afterward shows Master<0> and Master<1>, proving
        ' the count survived the round trip through the file.
        objMaster.intInstanceCount = 2
        Dim strFile As String = TempFile(".gtc")
        WriteGtc(strFile, objMaster)

        Using dlg As New frmClone
            dlg.Show()
            OpenMaster(dlg, strFile)
            Dim objOpened As HubBore = dlg.grdAddComponent.SelectedObject
            Assert.IsType(kind, objOpened)
            Assert.Equal("Master", objOpened.strName)
            Assert.True(dlg.btnClone.Enabled)

            dlg.btnClone.PerformClick()
            ' Collection indices start at 1, so this is the first and only component.
            Assert.Same(objOpened, Default1.colComponents(1))
            Assert.Same(objOpened, Default1.objActiveComponent)
            Assert.Same(objOpened, Startup.objGearTeq.grdData.SelectedObject)
            Assert.True(dlg.IsDisposed)
        End Using
        Using dlg As New frmAddInstance
            dlg.Show()
            Assert.Equal({"Master<0>", "Master<1>"}, dlg.cboMatingComponent.Items.Cast(Of String)())
        End Using
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub CloneBeforeAMasterIsOpenedAddsNothing()
        ' A is made active beforehand so the test can show that Clone leaves both the collection
        ' and the active component as they were.
        Dim objA As New Spur With {.strName = "A"}
        Default1.colComponents.Add(objA)
        Default1.objActiveComponent = objA
        Using dlg As New frmClone
            dlg.Show()
            dlg.btnClone.PerformClick()
            ' With nothing to clone the dialog stays open.
            Assert.False(dlg.IsDisposed)
        End Using
        Assert.Equal(1, Default1.colComponents.Count)
        Assert.Same(objA, Default1.objActiveComponent)
        Using dlg As New frmAddInstance
            dlg.Show()
            Assert.Equal({"A<0>"}, dlg.cboMatingComponent.Items.Cast(Of String)())
        End Using
    End Sub

    ' Neither text nor an object of another type than a component, of the program's or of mscorlib, is a master.
    <Fact>
    Public Sub AFileThatIsNotAComponentLeavesCloneDisabled()
        Dim strText As String = TempFile(".gtc")
        File.WriteAllText(strText, "not a component")
        Dim strRegistration As String = TempFile(".gtc")
        WriteGtc(strRegistration, New Registration)
        Dim strList As String = TempFile(".gtc")
        WriteGtc(strList, New List(Of Integer) From {1})
        Using dlg As New frmClone
            dlg.Show()
            For Each strFile As String In {strText, strRegistration, strList}
                OpenMaster(dlg, strFile)
                Assert.False(dlg.btnClone.Enabled)
                Assert.Null(dlg.grdAddComponent.SelectedObject)
                File.Delete(strFile)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ResizingLaysOutTheButtonsAndClosingRestoresTheMainWindow()
        Using dlg As New frmClone
            dlg.Show()
            dlg.Size = New Drawing.Size(500, 600)
            ' At 500 by 600 the grid is 508 high, every button's top is 524, and the buttons are
            ' centred at one fifth, one half and four fifths of the width: 100, 250 and 400.
            Assert.Equal(508, dlg.grdAddComponent.Height)
            Assert.Equal({524, 524, 524}, {dlg.btnCancel.Top, dlg.btnOpen.Top, dlg.btnClone.Top})
            Assert.Equal(CInt(100 - dlg.btnCancel.Width / 2), dlg.btnCancel.Left)
            Assert.Equal(CInt(250 - dlg.btnOpen.Width / 2), dlg.btnOpen.Left)
            Assert.Equal(CInt(400 - dlg.btnClone.Width / 2), dlg.btnClone.Left)

            ' Both are changed beforehand so that only Cancel can have restored redraw and the
            ' arrow cursor on the main window.
            frmGearTeq.blnRedraw = False
            Startup.objGearTeq.Cursor = Cursors.AppStarting
            dlg.btnCancel.PerformClick()
            Assert.True(dlg.IsDisposed)
        End Using
        Assert.True(frmGearTeq.blnRedraw)
        Assert.Same(Cursors.Arrow, Startup.objGearTeq.Cursor)
    End Sub

End Class
