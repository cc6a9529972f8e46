Imports System.IO

''' <summary>
''' Each test rewrites the device file that StartClean points WMI_PNP_DEVICES at, so the port code
''' finds only the lines written here.
''' </summary>
Public Class PortTests
    ''' <summary>
    ''' Four lines carry sPortsClass and the last carries another ClassGuid, so a query for
    ''' sPortsClass skips it. Of the four, the research keeps COM3, COM12 and COM4 but drops COM5,
    ''' whose DeviceID has VID_1234. The class alone therefore does not decide which ports are
    ''' listed.
    ''' </summary>
    Private ReadOnly vDevices As String() = {
        sPortsClass & vbTab & "USB Serial Device (COM3)" & vbTab & "USB\VID_05E0&PID_1701\S123",
        sPortsClass & vbTab & "Standard Serial over Bluetooth link (COM12)" & vbTab & "BTHENUM\{00001101-0000-1000-8000-00805F9B34FB}_LOCALMFG&000F\7&2B3C&0&0A5F1234ABCD_C00000000",
        sPortsClass & vbTab & "Other USB Serial (COM5)" & vbTab & "USB\VID_1234&PID_5678\X1",
        sPortsClass & vbTab & "USB Serial Device (COM4)" & vbTab & "USB\VID_0A5F&PID_1900\S4",
        "{4d36e96f-e325-11ce-bfc1-08002be10318}" & vbTab & "Scanner Mouse (COM8)" & vbTab & "USB\VID_05E0&PID_0001\M1"}
    ''' <summary>
    ''' Only two tab-separated fields, so ManagementObject reads DeviceID as Nothing, and the tests
    ''' expect an error rather than a port.
    ''' </summary>
    Private ReadOnly sNoDeviceID As String = sPortsClass & vbTab & "Broken (COM9)"

    <Fact>
    Public Sub Research_ListsPortsOfTheMakersDevices_ErrorShowsBox()
        ' With no devices the file is empty, so the wizard opens with no ports.
        StartClean()
        Using pf As PopupForm = ShowWizard()
            Assert.Empty(pf.cboCOM.Items)

            File.WriteAllLines(sDeviceFile, vDevices)
            ' No DeviceID holds a port name, so COM3 and the others are taken from the parentheses
            ' in Name and kept in file order.
            pf.cmdUse.PerformClick()
            Assert.Equal({"COM3", "COM12", "COM4"}, pf.cboCOM.Items.Cast(Of String)().ToArray())

            File.WriteAllLines(sDeviceFile, {sNoDeviceID})
            ' AnswerMsgBox closes the box with OK and returns "caption: text". The failed search
            ' leaves the port list empty.
            Dim sBox As String = AnswerMsgBox(DialogResult.OK, Sub() pf.cmdUse.PerformClick())
            Assert.StartsWith("Error: Port search failed: ", sBox)
            Assert.Empty(pf.cboCOM.Items)
        End Using
    End Sub

    <Fact>
    Public Sub GetComPortType_BluetoothClassicUnknown_MissingDeviceID()
        Dim sErr As String = "x"
        StartClean(vDevices)

        ' Port names match without regard to case ("com3"). The BTHENUM DeviceID gives 1 and the
        ' USB one gives 2. COM31 gives 0 even though it begins with COM3, so only whole names
        ' match.
        Assert.Equal(1, GetComPortType("COM12", sErr))
        Assert.Equal(2, GetComPortType("com3", sErr))
        Assert.Equal(0, GetComPortType("COM31", sErr))
        ' sErr started as "x", so a successful call clears it.
        Assert.Equal("", sErr)

        File.WriteAllLines(sDeviceFile, {sNoDeviceID})
        Assert.Equal(0, GetComPortType("COM9", sErr))
        Assert.NotEqual("", sErr)
    End Sub

    <Fact>
    Public Sub BindAndSearchScanner_PortThatCannotOpen_GiveMessage()
        Dim sErr As String = ""
        Dim sRet As String = "x"
        StartClean()
        Using pf As New PopupForm
            ' COM99 is in no list and cannot be opened. Bind and search both set sErr, and search
            ' also empties sRet, which started as "x".
            pf.BindScaner("COM99", "aa:bb:cc:dd:ee:ff", sErr)
            Assert.NotEqual("", sErr)

            sErr = ""
            pf.SerchScaner("COM99", sRet, sErr)
            Assert.NotEqual("", sErr)
            Assert.Equal("", sRet)
        End Using
    End Sub

    <Fact>
    Public Sub AddScanner_StartsBluetoothSettings()
        StartClean()
        Using pf As PopupForm = ShowWizard()
            ' The script is named control. Putting its directory first on PATH, with ":" as the
            ' separator, makes the link's start of control run it, so the recorded argument shows
            ' what the link passes.
            Dim sArgs As String = RecordRun("control", Sub(sProgram)
                                                           Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(sProgram) & ":" & Environment.GetEnvironmentVariable("PATH"))
                                                           ClickLink(pf.LinkLabel_AddBT)
                                                       End Sub)
            Assert.Equal("bthprops.cpl", sArgs)
        End Using
    End Sub

    <Fact>
    Public Sub CdcDriverLink_OpensItsText()
        StartClean()
        Using pf As PopupForm = ShowWizard()
            pf.optCDC.Checked = True
            Dim sArgs As String = RecordRun("driver-page", Sub(sProgram)
                                                               ' The link's text becomes the script path, so the
                                                               ' click runs that text as a program, and the empty
                                                               ' record shows that it passes no arguments.
                                                               pf.LinkLabel_CDC.Text = sProgram
                                                               ClickLink(pf.LinkLabel_CDC)
                                                           End Sub)
            Assert.Equal("", sArgs)
        End Using
    End Sub
End Class
