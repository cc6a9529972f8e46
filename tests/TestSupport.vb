Imports System.IO
Imports System.Reflection

''' <summary>
''' What the tests share: a start with no saved settings and a device list for the WMI stand-in,
''' answering a form that opens while an action runs, clicking a link, and a program that records
''' how it was started.
''' </summary>
Friend Module TestSupport
    Public Const sPortsClass As String = "{4d36e978-e325-11ce-bfc1-08002be10318}"
    Public ReadOnly sDeviceFile As String = Path.Combine(Path.GetTempPath(), "wizard-tests-devices.txt")

    ''' <summary>Deletes the saved settings, lists the devices ("ClassGuid, Name, DeviceID" with tabs) and loads the settings.</summary>
    Public Sub StartClean(ParamArray vDevices As String())
        MyResources.Language = CultureCodeName.en_US
        File.WriteAllLines(sDeviceFile, vDevices)
        Environment.SetEnvironmentVariable("WMI_PNP_DEVICES", sDeviceFile)
        LoadSettings()
        For Each sFile As String In {msConfigFile_COM, msConfigFile_AutoStart, msConfigFile_AutoSelectCOM, msConfigFile_Mode,
                                     msConfigFile_Encoder, msConfigFile_Log, msConfigFile_Suffix, msConfigFile_SendData}
            File.Delete(sFile)
        Next
        LoadSettings()
    End Sub

    Public Function ShowWizard() As PopupForm
        Dim pf As New PopupForm
        pf.Show()
        Application.DoEvents()
        Return pf
    End Function

    ''' <summary>Runs the action; the first form of that type name that shows meanwhile goes to answer.</summary>
    Public Sub WhenShown(sTypeName As String, answer As Action(Of Form), action As Action)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = sTypeName AndAlso f.Visible Then
                                       t.Stop()
                                       answer(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Answers the message box that the action shows and returns "caption: text".</summary>
    Public Function AnswerMsgBox(result As DialogResult, action As Action) As String
        Dim sBox As String = Nothing
        WhenShown("MessageBoxForm", Sub(f)
                                        Dim fText As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        sBox = f.Text & ": " & CStr(fText.GetValue(f))
                                        f.DialogResult = result
                                    End Sub, action)
        Return sBox
    End Function

    ''' <summary>Starts the program as My.Application does once MainForm is made, and answers the wizard.</summary>
    Public Function StartProgram(mf As MainForm, result As DialogResult) As PopupForm
        Dim pf As PopupForm = Nothing
        WhenShown("PopupForm", Sub(f)
                                   pf = CType(f, PopupForm)
                                   f.DialogResult = result
                               End Sub,
                  Sub()
                      mf.Show()
                      For i As Integer = 1 To 5
                          Application.DoEvents()
                      Next
                  End Sub)
        Return pf
    End Function

    Public Sub ClickLink(link As LinkLabel)
        Dim mClick As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        mClick.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>
    ''' Writes a program of that name that records its arguments, runs the action with its path, and
    ''' returns what it recorded, or Nothing when it did not run within ten seconds.
    ''' </summary>
    Public Function RecordRun(sName As String, action As Action(Of String)) As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "wizard-tests-bin")
        Dim sProgram As String = Path.Combine(sDir, sName)
        Dim sRecord As String = sProgram & ".args"

        Directory.CreateDirectory(sDir)
        File.Delete(sRecord)
        File.WriteAllText(sProgram, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & sRecord & ".tmp"" && mv """ & sRecord & ".tmp"" """ & sRecord & """" & vbLf)
        Process.Start("chmod", "+x """ & sProgram & """").WaitForExit()

        action(sProgram)
        For i As Integer = 1 To 100
            If File.Exists(sRecord) Then Return File.ReadAllText(sRecord).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Module
