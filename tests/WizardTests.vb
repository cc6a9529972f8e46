Imports System.IO

''' <summary>
''' These tests drive PopupForm directly and read the settings files it writes.
''' </summary>
Public Class WizardTests
    <Fact>
    Public Sub Apply_SavesEachSetting_ClosesWithCancel_NextStartShowsThem()
        Dim sErr As String = ""
        ' COM7 is the only listed port, so cboCOM can take it.
        StartClean(sPortsClass & vbTab & "USB Serial Device (COM7)" & vbTab & "USB\VID_05E0&PID_1701\S07")

        Using pf As PopupForm = ShowWizard()
            pf.optRS232.Checked = True
            pf.optUser.Checked = True
            pf.cboCOM.Text = "COM7"
            pf.cboEncoding.Text = "GB2312"
            pf.cboSuffix.Text = "Enter"
            pf.chkWriteLogs.Checked = True
            ' The button applies and saves all settings before closing, and the asserts below
            ' expect DialogResult.Cancel and a hidden form.
            pf.CancelFormButton.PerformClick()

            Assert.Equal(DialogResult.Cancel, pf.DialogResult)
            Assert.False(pf.Visible)
        End Using
        ' Each file holds one line ending in vbCrLf. RS232 saves mode "3" (CDC reads as "2"),
        ' manual port choice saves AutoSelectCOM "0", and SendData is saved as "2" although this
        ' test never sets it.
        Assert.Equal("3" & vbCrLf, GetDataFromTextFile(msConfigFile_Mode, sErr))
        Assert.Equal("COM7" & vbCrLf, GetDataFromTextFile(msConfigFile_COM, sErr))
        Assert.Equal("0" & vbCrLf, GetDataFromTextFile(msConfigFile_AutoSelectCOM, sErr))
        Assert.Equal("GB2312" & vbCrLf, GetDataFromTextFile(msConfigFile_Encoder, sErr))
        Assert.Equal("Enter" & vbCrLf, GetDataFromTextFile(msConfigFile_Suffix, sErr))
        Assert.Equal("1" & vbCrLf, GetDataFromTextFile(msConfigFile_Log, sErr))
        Assert.Equal("2" & vbCrLf, GetDataFromTextFile(msConfigFile_SendData, sErr))

        ' LoadSettings re-reads the files, so the new wizard shows the saved values.
        LoadSettings()
        Using pf As PopupForm = ShowWizard()
            Assert.True(pf.optRS232.Checked)
            Assert.Equal("COM7", pf.cboCOM.Text)
            Assert.Equal("GB2312", pf.cboEncoding.Text)
            Assert.Equal("Enter", pf.cboSuffix.Text)
            Assert.True(pf.chkWriteLogs.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub Apply_ManualWithoutPort_AsksForPort_SavesNothing()
        StartClean()
        Using pf As PopupForm = ShowWizard()
            ' In manual mode with no port, applying asks for one, leaves the wizard open and
            ' writes none of the files StartClean deleted.
            Dim sBox As String = AnswerMsgBox(DialogResult.OK, Sub() pf.CancelFormButton.PerformClick())

            Assert.Equal("Information: Please select a COM port.", sBox)
            Assert.True(pf.Visible)
        End Using
        Assert.False(File.Exists(msConfigFile_Mode))
        Assert.False(File.Exists(msConfigFile_COM))
    End Sub

    <Fact>
    Public Sub Exit_AsksFirst_NoKeepsWizard_YesAborts()
        StartClean()
        Using pf As PopupForm = ShowWizard()
            ' Exit asks first. No keeps the wizard open, and Yes sets Abort and hides it.
            Dim sBox As String = AnswerMsgBox(DialogResult.No, Sub() pf.CloseAppButton.PerformClick())
            Assert.Equal("Scanner Setup: Are you sure you want to exit?" & vbCrLf & vbCrLf & "No scan data is received after exit.", sBox)
            Assert.True(pf.Visible)

            AnswerMsgBox(DialogResult.Yes, Sub() pf.CloseAppButton.PerformClick())
            Assert.Equal(DialogResult.Abort, pf.DialogResult)
            Assert.False(pf.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SavedSuffix_SelectsItsItem()
        StartClean()
        ' Each case pairs a saved suffix with the item it selects: "" gives index 0 (Default),
        ' Enter gives 1 and Tab gives 2. The form is never shown, so construction alone makes the
        ' selection.
        For Each vCase As Object() In {New Object() {"", 0}, New Object() {"Enter", 1}, New Object() {"Tab", 2}}
            msAddSuffixKey = CStr(vCase(0))
            Using pf As New PopupForm
                Assert.Equal(CInt(vCase(1)), pf.cboSuffix.SelectedIndex)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AutoMode_LocksPortListAndResearch()
        StartClean()
        ' Setting msAutoCOM after StartClean means the next wizard opens in auto mode.
        msAutoCOM = "1"
        Using pf As PopupForm = ShowWizard()
            Assert.True(pf.optAuto.Checked)
            Assert.False(pf.cboCOM.Enabled)
            ' Auto mode disables the port list and research, and switching to manual enables them
            ' again.
            Assert.False(pf.cmdUse.Enabled)

            pf.optUser.Checked = True
            Assert.True(pf.cboCOM.Enabled)
            Assert.True(pf.cmdUse.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionMode_ShowsItsOwnPictureAndLinks()
        StartClean()
        Using pf As PopupForm = ShowWizard()
            pf.optCDC.Checked = True
            ' The order is picBT, picCDC, picRS232, lblCDCDriver, LinkLabel_CDC, LinkLabel_AddBT.
            ' Each mode shows only its own picture, the driver label and link appear only for CDC,
            ' the add link only for Bluetooth, and RS232 shows no link.
            Assert.Equal({False, True, False, True, True, False}, {pf.picBT.Visible, pf.picCDC.Visible, pf.picRS232.Visible,
                         pf.lblCDCDriver.Visible, pf.LinkLabel_CDC.Visible, pf.LinkLabel_AddBT.Visible})
            pf.optRS232.Checked = True
            Assert.Equal({False, False, True, False, False, False}, {pf.picBT.Visible, pf.picCDC.Visible, pf.picRS232.Visible,
                         pf.lblCDCDriver.Visible, pf.LinkLabel_CDC.Visible, pf.LinkLabel_AddBT.Visible})
            pf.optBT.Checked = True
            Assert.Equal({True, False, False, False, False, True}, {pf.picBT.Visible, pf.picCDC.Visible, pf.picRS232.Visible,
                         pf.lblCDCDriver.Visible, pf.LinkLabel_CDC.Visible, pf.LinkLabel_AddBT.Visible})
        End Using
    End Sub
End Class
