' A setup dialog for choosing how a scanner connects (Bluetooth, CDC or RS232), which serial port
' to use, the text encoding, the suffix key, logging, autostart and how scanned data is sent. The
' constructor fills the lists, scans for ports and turns the shared setting strings into control
' states. CancelButton_Click does the reverse: it writes each control back into its shared
' variable and into its own config file. BindScaner and SerchScaner talk AT commands over
' SerialPort1, and SerchScaner reads the reply that SerialPort1_DataReceived gathers into
' msReceived. The three connection radio buttons all route to optBT_CheckedChanged for panel
' visibility.
Imports System.Management
Imports System.IO

Public Class PopupForm

  ''' <summary>
  ''' Pipe-delimited list of ports already added to cboCOM, used by CmdUse_Click to skip duplicates,
  ''' e.g. "COM3|COM5|".
  ''' </summary>
  Private msCOM_List As String = ""

  ''' <summary>
  ''' Reply text built up by SerialPort1_DataReceived and read back by SerchScaner once its wait
  ''' ends.
  ''' </summary>
  Private msReceived As String = ""

  Public Sub New()


    Try
      ' 此调用是设计器所必需的。
      InitializeComponent()

      ' 在 InitializeComponent() 调用之后添加任何初始化。
      Me.Text = MyResources.GetValue("SetupWizard")
      grpCOMMode.Text = MyResources.GetValue("COMMode")
      optBT.Text = MyResources.GetValue("BT_Conn")
      optCDC.Text = MyResources.GetValue("optCDC")
      optRS232.Text = MyResources.GetValue("optRS232")

      grpStep1.Text = MyResources.GetValue("grpStep1")
      grpStep2.Text = MyResources.GetValue("grpStep2")

      optAuto.Text = MyResources.GetValue("optAuto")
      optUser.Text = MyResources.GetValue("optUser")
      lblComPort.Text = MyResources.GetValue("lblComPort")
      cmdUse.Text = MyResources.GetValue("cmdUse")
      lblBarcodeDecoding.Text = MyResources.GetValue("lblBarcodeDecoding")
      lblSuffix.Text = MyResources.GetValue("lblSuffix")
      ' The log checkbox caption ends with the data path, so the user sees where logs will be
      ' written.
      chkWriteLogs.Text = MyResources.GetValue("chkWriteLogs") & msDataPath
      CancelFormButton.Text = MyResources.GetValue("CancelFormButton")
      CloseAppButton.Text = MyResources.GetValue("CloseAppButton")
      lblCDCDriver.Text = MyResources.GetValue("lblCDCDriver")

      grpDataSendMode.Text = MyResources.GetValue("grpDataSendMode")
      optKey.Text = MyResources.GetValue("optKey")
      optCopyPast.Text = MyResources.GetValue("optCopyPast")
      Me.Icon = My.Resources.TrayIcon
      'Suffix
      cboSuffix.Items.Clear()
      cboSuffix.Items.Add("Default")
      cboSuffix.Items.Add("Enter")
      cboSuffix.Items.Add("Tab")
      'Encoding
      cboEncoding.Items.Clear()
      cboEncoding.Items.Add("UTF-8")
      cboEncoding.Items.Add("Unicode")
      cboEncoding.Items.Add("ASCII")
      cboEncoding.Items.Add("SHIFT-JIS")
      cboEncoding.Items.Add("GB2312")
      cboEncoding.Items.Add("BIG5")

      msCOM_List = ""
      ' Fills cboCOM before the auto/manual choice below is applied, so the stored or last found
      ' port is already showing when the list is enabled or disabled.
      CmdUse_Click(Nothing, Nothing)

      If msAutoCOM = "1" Then '0:Manual,1:Auto
        ' Setting Checked raises optAuto_CheckedChanged, which enables or disables the port
        ' controls to match.
        optAuto.Checked = True
        optUser.Checked = False
      Else
        optAuto.Checked = False
        optUser.Checked = True
      End If

      If msAutoStart = "1" Then '0:No,1:Auto Start
        chkAutoRun.Checked = True
      Else
        chkAutoRun.Checked = False
      End If

      'Suffix
      msSuffix = msAddSuffixKey

      ' Any value other than "1", including "3", selects CDC here; PopupForm_Load applies msMode
      ' again and does select RS232 for "3".
      If msMode = "1" Then '3:RS232,2:CDC,1:BT
        optBT.Checked = True
      Else
        optCDC.Checked = True
      End If

      ' Maps the stored encoding name to its index in cboEncoding, in the order it was filled
      ' above; an empty or unknown name falls back to UTF-8 at index 0.
      If msEncoder = "" Then
        cboEncoding.SelectedIndex = 0
      ElseIf msEncoder = "UTF-8" Then
        cboEncoding.SelectedIndex = 0
      ElseIf msEncoder = "Unicode" Then
        cboEncoding.SelectedIndex = 1
      ElseIf msEncoder = "ASCII" Then
        cboEncoding.SelectedIndex = 2
      ElseIf msEncoder = "SHIFT-JIS" Then
        cboEncoding.SelectedIndex = 3
      ElseIf msEncoder = "GB2312" Then
        cboEncoding.SelectedIndex = 4
      ElseIf msEncoder = "BIG5" Then
        cboEncoding.SelectedIndex = 5
      Else
        cboEncoding.SelectedIndex = 0
      End If

      If msLog = "1" Then '0:No, 1:Yes
        chkWriteLogs.Checked = True
      Else
        chkWriteLogs.Checked = False
      End If

      ' Maps the stored suffix to the cboSuffix order. The saved text "Default" matches no branch
      ' and lands on index 0 through the Else.
      If msSuffix = "" Then 'Default
        cboSuffix.SelectedIndex = 0
      ElseIf msSuffix = "Enter" Then
        cboSuffix.SelectedIndex = 1
      ElseIf msSuffix = "Tab" Then
        cboSuffix.SelectedIndex = 2
      Else
        cboSuffix.SelectedIndex = 0
      End If

      ' "1" or an empty value means keyboard sending; any other value, such as "2", means copy and
      ' paste.
      If msSendDataMode = "1" Or msSendDataMode = "" Then
        optKey.Checked = True
      Else
        optCopyPast.Checked = True
      End If

      ' Without Zebra_SendInput.exe in the application folder, keyboard sending can't be chosen,
      ' and copy-paste is forced even if the saved mode was keyboard.
      If System.IO.File.Exists(AppPath() & "Zebra_SendInput.exe") Then
        optKey.Enabled = True
      Else
        optKey.Enabled = False
        optCopyPast.Checked = True
      End If


    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try

  End Sub

  ''' <summary>
  ''' Saves every setting, then closes with DialogResult.Cancel; CloseAppButton_Click returns Abort,
  ''' so the caller can tell the two apart.
  ''' </summary>
  Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelFormButton.Click
    Try
      Dim sErr As String = ""

      ' In manual mode a port must be chosen before anything is saved; returning here leaves all
      ' files untouched.
      If optUser.Checked = True Then
        If cboCOM.Text = "" Then
          MsgBox(MyResources.GetValue("SelectCOM"), MsgBoxStyle.Critical, MyResources.GetValue("Info"))
          cboCOM.Focus()
          Exit Sub
        End If
      End If

      ' sErr is cleared before most writes so that one failed write's message isn't shown again
      ' for the next setting.
      sErr = ""
      ' Each setting is stored by deleting its file and then writing with Append, so the file
      ' holds only the new value.
      If File.Exists(msConfigFile_Mode) Then IO.File.Delete(msConfigFile_Mode)
      If optBT.Checked = True Then '3:RS232,2:CDC,1:BT
        msMode = "1"
      ElseIf optRS232.Checked = True Then '3:RS232,2:CDC,1:BT
        msMode = "3"
      Else
        msMode = "2"
      End If
      WriteDataToFile(msConfigFile_Mode, msMode, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      sErr = ""
      If File.Exists(msConfigFile_Encoder) Then IO.File.Delete(msConfigFile_Encoder)
      msEncoder = cboEncoding.Text
      WriteDataToFile(msConfigFile_Encoder, msEncoder, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      sErr = ""
      If File.Exists(msConfigFile_AutoSelectCOM) Then IO.File.Delete(msConfigFile_AutoSelectCOM)
      msAutoCOM = "0" 'Manual
      If optAuto.Checked = True Then msAutoCOM = "1" 'Auto
      WriteDataToFile(msConfigFile_AutoSelectCOM, msAutoCOM, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      If File.Exists(msConfigFile_COM) Then IO.File.Delete(msConfigFile_COM)
      msCurrentCOM = cboCOM.Text
      WriteDataToFile(msConfigFile_COM, msCurrentCOM, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      sErr = ""
      If File.Exists(msConfigFile_AutoStart) Then IO.File.Delete(msConfigFile_AutoStart)
      msAutoStart = "0"
      If chkAutoRun.Checked = True Then msAutoStart = "1"
      WriteDataToFile(msConfigFile_AutoStart, msAutoStart, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      'Suffix
      sErr = ""
      If File.Exists(msConfigFile_Suffix) Then IO.File.Delete(msConfigFile_Suffix)
      ' An empty suffix is saved as "Enter". Picking "Tab" saves "Tab", and picking "Default"
      ' saves the literal text "Default".
      msAddSuffixKey = "Enter" 'Default
      If cboSuffix.Text <> "" Then msAddSuffixKey = cboSuffix.Text
      WriteDataToFile(msConfigFile_Suffix, msAddSuffixKey, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
      ' Keeps msSuffix in step with the saved key, just as the constructor copies it from
      ' msAddSuffixKey.
      msSuffix = msAddSuffixKey

      sErr = ""
      If File.Exists(msConfigFile_Log) Then IO.File.Delete(msConfigFile_Log)
      msLog = "0"
      If chkWriteLogs.Checked = True Then msLog = "1"
      WriteDataToFile(msConfigFile_Log, msLog, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))

      ' If neither send option is checked, an empty value is saved, and the constructor reads that
      ' back as keyboard mode.
      msSendDataMode = ""
      If optKey.Checked = True Then
        msSendDataMode = "1"
      End If
      If optCopyPast.Checked = True Then
        msSendDataMode = "2"
      End If
      sErr = ""
      If File.Exists(msConfigFile_SendData) Then IO.File.Delete(msConfigFile_SendData)
      WriteDataToFile(msConfigFile_SendData, msSendDataMode, IO.FileMode.Append, sErr)
      If sErr <> "" Then MsgBox(sErr, MsgBoxStyle.Critical, "Error")

      Me.DialogResult = DialogResult.Cancel
      Me.Close()

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try

  End Sub

  Private Sub CloseAppButton_Click(sender As Object, e As EventArgs) Handles CloseAppButton.Click
    Try

      ' The app closes only after the user answers Yes; any other answer leaves the dialog open.
      If MsgBox(MyResources.GetValue("AreYouSureToExit") & vbCrLf & vbCrLf & MyResources.GetValue("NoDataAfterExit"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, msAppTitle) = MsgBoxResult.Yes Then
        Me.DialogResult = DialogResult.Abort
        Me.Close()
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds the port list from GetZebraBluetoothPort and is also called by the constructor.
  ''' SystemStatus(True) at the start is matched by SystemStatus(False) on every exit path.
  ''' </summary>
  Private Sub CmdUse_Click(sender As Object, e As EventArgs) Handles cmdUse.Click
    Try
      Dim sErr As String = ""
      Dim iIndex As Integer = 0
      Dim sTemp As String
      Dim sResult As String = ""
      Dim iType As Integer = 0

      SystemStatus(True)

      cboCOM.Items.Clear()
      txtTemp.Text = ""
      ' Resets the duplicate list along with the combo, so a rescan starts empty.
      msCOM_List = ""

      sResult = GetZebraBluetoothPort(iType, sErr)
      If sErr <> "" Then
        SystemStatus(False)
        MsgBox(MyResources.GetValue("ScanBTPortError") & sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
        Exit Sub
      End If

      iIndex = 1
      ' Reads the result one CRLF-separated field at a time, and the loop ends at the first empty
      ' field. Given "COM3", "COM5", "COM3", the combo gets COM3 and COM5.
      sTemp = GetString(sResult, iIndex, vbCrLf)
      Do Until sTemp = ""
        txtTemp.Text = sTemp.Trim
        If InStr(msCOM_List, txtTemp.Text & "|") = 0 Then
          cboCOM.Items.Add(txtTemp.Text)
          msCOM_List = msCOM_List & txtTemp.Text & "|"
        End If
        iIndex = iIndex + 1
        sTemp = GetString(sResult, iIndex, vbCrLf)
      Loop

      ' With no saved port, the last port read in the loop (still held in txtTemp) is shown; if
      ' none was found, the box is left empty.
      If msCurrentCOM = "" Then
        cboCOM.Text = txtTemp.Text
      Else
        cboCOM.Text = msCurrentCOM
      End If

      cboCOM.Focus()
      SystemStatus(False)

    Catch ex As Exception
      SystemStatus(False)
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  Private Sub ChkAutoRun_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoRun.CheckedChanged
    Try
      Dim sErr As String = ""

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try

  End Sub

  ''' <summary>
  ''' Automatic port selection turns off manual port choice and rescanning; manual mode turns them
  ''' back on.
  ''' </summary>
  Private Sub optAuto_CheckedChanged(sender As Object, e As EventArgs) Handles optAuto.CheckedChanged
    Try
      If optAuto.Checked = True Then
        cboCOM.Enabled = False
        cmdUse.Enabled = False
      Else
        cboCOM.Enabled = True
        cmdUse.Enabled = True
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub optUser_CheckedChanged(sender As Object, e As EventArgs) Handles optUser.CheckedChanged
    ' Both radio buttons share one handler because either change must refresh the same controls.
    optAuto_CheckedChanged(sender, e)
  End Sub

  ''' <summary>
  ''' Binds a scanner by MAC over the named port: colons are stripped and letters made upper case,
  ''' so "aa:bb:cc" becomes "AABBCC". On an exception sErr gets the message, the port is closed and
  ''' the function returns the default False.
  ''' </summary>
  Public Function BindScaner(ByVal sCOMName As String, ByVal sMAC As String, ByRef sErr As String) As Boolean
    Try
      sMAC = Replace(sMAC, ":", "").ToUpper

      ' configure port's parameters
      SerialPort1.BaudRate = 9600
      SerialPort1.DataBits = 8
      SerialPort1.StopBits = IO.Ports.StopBits.One
      SerialPort1.Handshake = IO.Ports.Handshake.None
      SerialPort1.Parity = IO.Ports.Parity.None
      SerialPort1.PortName = sCOMName
      ' Opens at 9600 baud, 8 data bits, no parity, one stop bit and no handshake.
      SerialPort1.Open()

      ' The bind list is cleared first, with a pause before the new AT+BAND command and a longer
      ' pause before closing.
      SerialPort1.Write("AT+CLRBAND" & vbCrLf)
      Delay(100)
      SerialPort1.Write("AT+BAND" & sMAC & vbCrLf)
      Delay(1000)

      SerialPort1.Close()
      Return True
    Catch ex As Exception
      sErr = ex.Message
      Try
        SerialPort1.Close()
      Catch ex2 As Exception

      End Try
    End Try

  End Function

  ''' <summary>
  ''' Sends AT+INQ and returns in sRet whatever replies arrived during the wait. msReceived is
  ''' cleared first, so only replies to this inquiry are returned.
  ''' </summary>
  Public Function SerchScaner(ByVal sCOMName As String, ByRef sRet As String, ByRef sErr As String) As Boolean
    sErr = ""
    Try
      msReceived = ""
      sRet = ""
      ' configure port's parameters
      SerialPort1.BaudRate = 9600
      SerialPort1.DataBits = 8
      SerialPort1.StopBits = IO.Ports.StopBits.One
      SerialPort1.Handshake = IO.Ports.Handshake.None
      SerialPort1.Parity = IO.Ports.Parity.None
      SerialPort1.PortName = sCOMName
      SerialPort1.Open()

      SerialPort1.Write("AT+INQ" & vbCrLf)
      ' SerialPort1_DataReceived appends replies to msReceived during this wait; the reply is read
      ' only after it ends.
      Delay(10000)

      sRet = msReceived

      SerialPort1.Close()
      Return True
    Catch ex As Exception
      sErr = ex.Message
      Try
        SerialPort1.Close()
      Catch ex2 As Exception

      End Try
    End Try
  End Function

  Private Sub Button1_Click(sender As Object, e As EventArgs)
    Dim sErr As String = ""

    Try
      ' Starts the Windows device pairing wizard from the system folder through CMDShell and shows
      ' any error text it returns in sErr.
      CMDShell(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\DevicePairingWizard.exe", "", sErr)
      If sErr <> "" Then
        MsgBox(sErr, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
      End If
    Catch ex As Exception
      SystemStatus(False)
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  Private Sub SerialPort1_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
    Try
      ' DataReceived runs on a serial port worker thread and appends each chunk, so a reply that
      ' comes in several pieces is joined in order.
      msReceived = msReceived & SerialPort1.ReadExisting
      SerialPort1.DiscardInBuffer()
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  ''' <summary>
  ''' Shared by all three connection radio buttons: it hides every mode-specific control, then shows
  ''' only the picture and links for the checked mode.
  ''' </summary>
  Private Sub optBT_CheckedChanged(sender As Object, e As EventArgs) Handles optBT.CheckedChanged
    Try
      picBT.Visible = False
      picCDC.Visible = False
      picRS232.Visible = False
      lblCDCDriver.Visible = False
      LinkLabel_CDC.Visible = False
      cmdAddBT.Visible = False
      LinkLabel_AddBT.Visible = False

      If optBT.Checked Then
        picBT.Visible = True
        LinkLabel_AddBT.Visible = True
        ' BringToFront keeps the link above the mode picture, which shares its area.
        LinkLabel_AddBT.BringToFront()
      End If

      If optCDC.Checked Then
        picCDC.Visible = True
        lblCDCDriver.Visible = True
        lblCDCDriver.BringToFront()
        LinkLabel_CDC.Visible = True
        LinkLabel_CDC.BringToFront()
      End If

      If optRS232.Checked Then
        picRS232.Visible = True
      End If

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  Private Sub optCDC_CheckedChanged(sender As Object, e As EventArgs) Handles optCDC.CheckedChanged
    optBT_CheckedChanged(sender, e)
  End Sub

  Private Sub PopupForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    Try
      ' Adds the version in brackets to the localized title set in the constructor.
      Me.Text = Me.Text & "(" & MyResources.GetValue("Ver") & msAppVer & ")"

      cmdAddBT.Visible = False
      LinkLabel_AddBT.Visible = False
      cmdAddBT.Text = MyResources.GetValue("AddBT")
      LinkLabel_AddBT.Text = cmdAddBT.Text

      ' Bluetooth is checked first so that an unknown msMode still leaves one option selected; the
      ' lines below then apply the saved mode.
      optBT.Checked = True
      If msMode = "1" Then optBT.Checked = True
      If msMode = "2" Then optCDC.Checked = True
      If msMode = "3" Then optRS232.Checked = True
      ' Called directly because setting Checked on an option that is already checked raises no
      ' event, and the panels would then stay as they were.
      optBT_CheckedChanged(sender, e)

      ' Repeats the constructor's check for Zebra_SendInput.exe, but here it only enables or
      ' disables the option and doesn't change the selection.
      If System.IO.File.Exists(AppPath() & "Zebra_SendInput.exe") Then
        optKey.Enabled = True
      Else
        optKey.Enabled = False
      End If

    Catch ex As Exception

    End Try

  End Sub

  Private Sub optRS232_CheckedChanged(sender As Object, e As EventArgs) Handles optRS232.CheckedChanged
    optBT_CheckedChanged(sender, e)
  End Sub

  Private Sub LinkLabel_CDC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_CDC.LinkClicked
    Try
      ' The link's own text is passed to Process.Start as the target to open.
      Process.Start(LinkLabel_CDC.Text)
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  Private Sub cmdAddBT_Click(sender As Object, e As EventArgs) Handles cmdAddBT.Click
    Try

      Dim myCP As New System.Diagnostics.Process()

      ' Runs "control bthprops.cpl", which opens the Windows Bluetooth settings panel.
      myCP.StartInfo.FileName = "control"

      myCP.StartInfo.Arguments = "bthprops.cpl"

      myCP.Start()

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
    End Try
  End Sub

  Private Sub LinkLabel_AddBT_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_AddBT.LinkClicked
    Try
      ' The link does the same thing as the hidden cmdAddBT button.
      cmdAddBT_Click(sender, e)
    Catch ex As Exception

    End Try
  End Sub
End Class
