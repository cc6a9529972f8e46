Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above runs test classes one at a time, since they share the device file,
''' the environment variable, the settings files and MyResources.Language.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_MakesMainFormWithTrayIcon()
        Dim app As New Global.Zebra_ComToKey_App.My.MyApplication()
        ' OnCreateMainForm and the MainForm property are not public, so reflection calls the one
        ' on a fresh MyApplication and reads the other from WindowsFormsApplicationBase.
        GetType(Global.Zebra_ComToKey_App.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim mf As Form = CType(GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), Form)

        Assert.IsType(Of MainForm)(mf)
        Assert.Equal(Global.Zebra_ComToKey_App.My.Resources.TrayIcon.Size, mf.Icon.Size)
        ' The form is never shown, so disposing it here is the only cleanup.
        mf.Dispose()
    End Sub

    <Fact>
    Public Sub Start_LoadsSavedSettingsIntoWizard_OrDefaults()
        Dim sErr As String = ""
        ' StartClean has deleted every settings file, so each append below leaves a file that
        ' holds just this one value.
        StartClean(sPortsClass & vbTab & "USB Serial Device (COM7)" & vbTab & "USB\VID_05E0&PID_1701\S07")
        WriteDataToFile(msConfigFile_Mode, "2", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_Encoder, "SHIFT-JIS", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_Suffix, "Tab", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_Log, "1", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_AutoSelectCOM, "0", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_COM, "COM7", FileMode.Append, sErr)
        WriteDataToFile(msConfigFile_SendData, "2", FileMode.Append, sErr)

        Using mf As New MainForm
            ' StartProgram shows MainForm, answers the wizard with Cancel and returns it. Mode "2"
            ' reads as optCDC, AutoSelectCOM "0" as optUser, SendData "2" as optCopyPast and Log
            ' "1" as checked.
            Dim pf As PopupForm = StartProgram(mf, DialogResult.Cancel)
            Assert.True(pf.optCDC.Checked)
            Assert.Equal("SHIFT-JIS", pf.cboEncoding.Text)
            Assert.Equal("Tab", pf.cboSuffix.Text)
            Assert.True(pf.chkWriteLogs.Checked)
            Assert.True(pf.optUser.Checked)
            Assert.Equal("COM7", pf.cboCOM.Text)
            Assert.True(pf.optCopyPast.Checked)
            ' Cancel keeps the main form visible, while Abort in the next test leaves it hidden.
            Assert.True(mf.Visible)
        End Using

        ' With no settings files at all, the wizard falls back to Bluetooth, UTF-8, the Default
        ' suffix, no logs and no port.
        StartClean()
        Using mf As New MainForm
            Dim pf As PopupForm = StartProgram(mf, DialogResult.Cancel)
            Assert.True(pf.optBT.Checked)
            Assert.Equal("UTF-8", pf.cboEncoding.Text)
            Assert.Equal("Default", pf.cboSuffix.Text)
            Assert.False(pf.chkWriteLogs.Checked)
            Assert.Equal("", pf.cboCOM.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Start_WizardClosedWithAbort_EndsProgram()
        StartClean()
        Dim mf As New MainForm
        StartProgram(mf, DialogResult.Abort)
        Assert.False(mf.Visible)
    End Sub

    <Fact>
    Public Sub Wizard_CaptionsInUiLanguage_TitleCarriesVersion()
        StartClean()
        ' Language is shared with later tests, so Finally puts it back to en_US even when an
        ' assertion fails.
        MyResources.Language = CultureCodeName.zh_CN
        Try
            Using pf As PopupForm = ShowWizard()
                ' The title carries AssemblyInfo's Version, and the log caption ends with
                ' msDataPath.
                Assert.Equal("设置向导(版本 " & New AssemblyInfo().Version & ")", pf.Text)
                Assert.Equal("蓝牙直连", pf.optBT.Text)
                Assert.Equal("搜索并添加扫描枪", pf.LinkLabel_AddBT.Text)
                Assert.Equal("将扫描数据写入日志文件 " & msDataPath, pf.chkWriteLogs.Text)
            End Using
        Finally
            MyResources.Language = CultureCodeName.en_US
        End Try
    End Sub

    <Fact>
    Public Sub MyResources_ValueFollowsLanguage()
        Dim sErr As String = "x"
        Try
            MyResources.Language = CultureCodeName.en_US
            Assert.Equal("Setup Wizard", MyResources.GetValue("SetupWizard"))
            Assert.Equal("Scanner Setup", MyResources.GetValue(ResourceName.String_Title))
            MyResources.Language = CultureCodeName.zh_CN
            Assert.Equal(CultureCodeName.zh_CN, MyResources.Language)
            Assert.Equal("设置向导", MyResources.GetValue("SetupWizard"))
            MyResources.Language = CultureCodeName.ja_JP
            Assert.Equal("セットアップウィザード", MyResources.GetValue("SetupWizard"))

            ' A culture that is not offered reads as en_US and gets the neutral English text.
            Thread.CurrentThread.CurrentUICulture = CultureInfo.GetCultureInfo("fr-FR")
            ' Language was ja_JP one line earlier, so its getter follows the thread's
            ' CurrentUICulture rather than keeping the last value set.
            Assert.Equal(CultureCodeName.en_US, MyResources.Language)
            Assert.Equal("Setup Wizard", MyResources.GetValue("SetupWizard"))

            ' Every offered code, the last one included, is followed by vbCrLf, in the order
            ' en_US, zh_CN, ja_JP.
            Assert.Equal("en_US" & vbCrLf & "zh_CN" & vbCrLf & "ja_JP" & vbCrLf, MyResources.Get_Suport_Languages(sErr))
            Assert.Equal("", sErr)
        Finally
            MyResources.Language = CultureCodeName.en_US
        End Try
    End Sub

    <Fact>
    Public Sub MyResources_ValueThatIsNoString()
        ' A picture can't be made a string: GetValue_EX hands back the name, GetValue "".
        Assert.Equal("logo", MyResources.GetValue_EX("logo"))
        Assert.Equal("", MyResources.GetValue("logo"))
    End Sub

    <Fact>
    Public Sub AssemblyInfo_BuildDateFromVersion()
        Dim ai As New AssemblyInfo
        Dim dBuilt As DateTime = File.GetLastWriteTime(GetType(MainForm).Assembly.Location)

        ' The main assembly's version has the form 1.0.build.revision, and the BuildDate taken
        ' from it must lie within ten minutes either way of the file's write time.
        Assert.Matches("^1\.0\.\d+\.\d+$", ai.Version)
        Assert.InRange(ai.BuildDate, dBuilt.AddMinutes(-10), dBuilt.AddMinutes(10))
        ' A fixed version carries no date: the build date is then the time the file was written.
        Dim dTestsBuilt As DateTime = File.GetLastWriteTime(GetType(StartTests).Assembly.Location)
        Assert.Equal(dTestsBuilt, New AssemblyInfo(GetType(StartTests)).BuildDate)
        ' Each descriptive assembly value must be present and non-empty.
        For Each sValue As String In {ai.Title, ai.Company, ai.Product, ai.Description, ai.Copyright}
            Assert.False(String.IsNullOrEmpty(sValue))
        Next
    End Sub
End Class
