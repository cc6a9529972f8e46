' Holds the program's settings as public module fields, together with the helpers that fill and
' use them. LoadSettings must run first: it sets vVIDs, builds the data folder and config file
' paths, and reads each config file into its field through GetDataFromTextFile.
' GetZebraBluetoothPort and GetComPortType run the same WMI query over serial port devices. Each
' classifies a device by its DeviceID and matches it by the port name found inside brackets in its
' Name. Most helpers catch their own exceptions and pass the message back in a ByRef sErr instead
' of throwing.
Imports System.IO
Imports System.Management

Module MyUtility
    Public msCurrentCOM As String = ""
    Public msAutoStart As String = ""
    Public msAddSuffixKey As String = ""
    Public msAutoCOM As String = ""
    Public msDataPath As String = ""
    Public msAPPPath As String = ""
    Public msLog As String = ""
    Public msConfigFile_COM As String = ""
    Public msConfigFile_AutoStart As String = ""
    Public msConfigFile_AutoSelectCOM As String = ""
    Public msConfigFile_Mode As String = ""
    Public msConfigFile_Encoder As String = ""
    Public msConfigFile_Log As String = ""
    Public msConfigFile_LastMAC As String = ""
    Public msLastMAC As String = ""
    Public msConfigFile_Suffix As String = ""
    Public msAppTitle As String = ""
    Public msAppVer As String = ""
    Public msMode As String = ""
    Public msEncoder As String = ""
    Public msLocalLanguage As String = ""
    Public msSuffix As String = ""
    Public msConfigFile_SendData As String = ""
    Public msSendDataMode As String = ""
    ''' <summary>
    ''' Filled by LoadSettings; while it is still Nothing, the UBound call in GetZebraBluetoothPort
    ''' throws and the search ends with that message in sErr.
    ''' </summary>
    Public vVIDs As String()

    ' **************************************************************************************
    ' Get string inside brackets
    ' ***************************
    '
    ' Definitions
    '
    ' History
    '
    ' **************************************************************************************
    Private Function GetStringInsideBrackets(ByVal sString As String) As String
        ' Returns the text between the first opening and the first closing bracket, so "USB Serial
        ' Device (COM5)" gives "COM5"; empty or Nothing input, or input missing either bracket,
        ' gives an empty string.
        Dim nStartPosition As Integer = 0
        Dim nEndPosition As Integer = 0
        Dim sReturnString As String = ""

        ' Check error
        If String.IsNullOrEmpty(sString) Then
            Return ""
        End If

        nStartPosition = sString.IndexOf("(") ' Get start location
        nEndPosition = sString.IndexOf(")") ' Get end location

        ' Get data
        If nStartPosition > -1 And nEndPosition > -1 Then
            Return sString.Substring(nStartPosition + 1, nEndPosition - nStartPosition - 1)
        Else
            Return ""
        End If
    End Function

    ' **************************************************************************************
    ' Get Zebra Bluetooth Port
    ' ******************************************************************************
    '
    ' PURPOSE
    ' Gets Bluetooth COMs which are used for Zebra devices
    '
    ' RETURNS
    ' List of COM ports, one per line
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Function GetZebraBluetoothPort(ByVal nType As Integer,
                                          ByRef sErr As String) As String
        ' nType selects the checks: 0 runs both, and 1 keeps only devices whose DeviceID has more
        ' than four parts. With 2, every device, long IDs included, goes to the first-part check,
        ' because the first test can never pass. The result is one port name per line, each ending
        ' in vbCrLf.
        Dim sComList As String = ""
        ' WMI query for Plug and Play devices of a single device class, selected by its class
        ' GUID.
        Dim strSearchString As String = "SELECT * FROM Win32_PnPEntity  WHERE ClassGuid ='{4d36e978-e325-11ce-bfc1-08002be10318}'"
        Dim sMacID As String = ""
        Dim sName As String = ""
        Dim sDeviceID As String = ""
        Dim sCOM As String = ""
        Dim nVIDCount As Integer = 0
        Dim sVID As String = ""


        ' Initialise variables
        sErr = ""

        Try
            ' Create variables
            Dim searcher_COM As New ManagementObjectSearcher(strSearchString)

            For Each queryObj As ManagementObject In searcher_COM.Get()
                sName = TryCast(queryObj("Name"), String)
                sDeviceID = TryCast(queryObj("DeviceID"), String)

                ' Splitting on "&" gives the parts that decide the branch; a DeviceID with five or
                ' more parts takes the first branch.
                Dim units As String() = sDeviceID.Split(New Char() {"&"c})

                If units.Length > 4 And (nType = 0 Or nType = 1) Then ' Check for Bluetooth
                    For nVIDCount = 0 To UBound(vVIDs)
                        sVID = vVIDs(nVIDCount)

                        ' InStr looks for the ID text anywhere in the whole DeviceID, and each
                        ' matching entry in vVIDs tries to add the same port, which the duplicate
                        ' check then absorbs.
                        If InStr(sDeviceID, sVID) > 0 Then ' Check if Bluetooth device
                            sCOM = GetStringInsideBrackets(sName)

                            ' Needs at least four characters, so a Name without brackets, which
                            ' yields an empty string, adds nothing.
                            If sCOM.Length > 3 Then ' Add COM
                                ' Searching with the trailing line break keeps matches exact: with
                                ' only "COM12" plus vbCrLf listed, "COM1" plus vbCrLf is not
                                ' found, so COM1 is still added.
                                If InStr(sComList, sCOM & vbCrLf) = 0 Then
                                    sComList += sCOM & vbCrLf
                                End If
                            End If
                        End If
                    Next
                Else
                    If units.Length >= 1 And (nType = 0 Or nType = 2) Then ' Check for claassic COM port
                        ' Only the text before the first "&" is searched here, unlike the first
                        ' branch, which searches the whole DeviceID.
                        sMacID = units(0)

                        For nVIDCount = 0 To UBound(vVIDs)

                            sVID = vVIDs(nVIDCount)

                            If InStr(sMacID, sVID) > 0 Then ' Check if Bluetooth device
                                sCOM = GetStringInsideBrackets(sName)

                                If sCOM.Length > 3 Then ' Add COM
                                    If InStr(sComList, sCOM & vbCrLf) = 0 Then
                                        sComList += sCOM & vbCrLf
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' Ports collected before the exception are still returned, alongside the message.
            sErr = ex.Message
        End Try

        Return sComList

    End Function

    ' **************************************************************************************
    ' Get COM port type
    ' *****************
    '
    ' PURPOSE
    ' Gets type of a COM port (USB or Bluetooth)
    '
    ' RETURNS
    ' 0 = not found, 1 = Bluetooth, 2 = classic COM port
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Function GetComPortType(ByVal sSourceCOMName As String,
                            ByRef sErr As String) As Integer
        ' Returns 1 for the first device whose bracketed port name equals sSourceCOMName, ignoring
        ' case, and whose DeviceID has more than four "&" parts. Such a match with fewer parts
        ' gives 2, and the result is 0 when nothing matches or the query fails.
        Dim nReturn As Integer = 0
        Dim sName As String = ""
        Dim sDeviceID As String = ""
        Dim nType As Integer = 0

        ' Initialise variables
        sErr = ""

        Try
            ' Create variables
            Dim searcher_COM As New ManagementObjectSearcher("SELECT * FROM Win32_PnPEntity  WHERE ClassGuid ='{4d36e978-e325-11ce-bfc1-08002be10318}'")

            For Each queryObj As ManagementObject In searcher_COM.Get()
                sName = TryCast(queryObj("Name"), String)
                sDeviceID = TryCast(queryObj("DeviceID"), String)

                Dim units As String() = sDeviceID.Split(New Char() {"&"c})

                ' nType is never changed from 0, so both branches are live and only the part count
                ' decides between them.
                If units.Length > 4 And (nType = 0 Or nType = 1) Then ' Check for Bluetooth
                    If (sSourceCOMName.ToUpper = GetStringInsideBrackets(sName).ToUpper) Then ' Check if Bluetooth device
                        nReturn = 1
                        ' Exit Try leaves the loop and the Try block together, so the first
                        ' matching device decides the result.
                        Exit Try
                    End If
                Else
                    If units.Length >= 1 And (nType = 0 Or nType = 2) Then ' Check for claassic COM port
                        If (sSourceCOMName.ToUpper = GetStringInsideBrackets(sName).ToUpper) Then ' Check if Bluetooth device
                            nReturn = 2
                            Exit Try
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The result is then 0, with the message in sErr.
            sErr = ex.Message
        End Try

        ' Return
        Return nReturn

    End Function

    ' **************************************************************************************
    ' CMD shell
    ' *********
    '
    ' PURPOSE
    '
    ' RETURNS
    ' Standard output of the process
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Function CMDShell(ByVal sFileName As String,
                      ByVal sArguments As String,
                      ByRef sErr As String) As String
        ' Starts the program directly without a window, reads all of its standard output and waits
        ' for it to end; the text read is returned, or an empty string if starting or reading
        ' fails.
        Dim sReturn As String = ""

        ' Initialise variables
        sErr = ""

        Try
            ' Declare variables
            Dim pInfo As New ProcessStartInfo()
            Dim p As New Process()

            ' Build start Info
            pInfo.FileName = sFileName
            pInfo.Arguments = sArguments
            ' Redirecting standard output and error requires UseShellExecute to be False.
            pInfo.UseShellExecute = False
            pInfo.CreateNoWindow = True ' No window showing
            pInfo.RedirectStandardOutput = True
            ' Standard output is read to the end before WaitForExit, because waiting first can
            ' stall once the child fills the output pipe and blocks.
            pInfo.RedirectStandardError = True

            ' Build process
            p.StartInfo = pInfo

            ' Start cmd shell
            p.Start()
            ' Error output is drained in the background, so a full pipe can't block the child.
            p.BeginErrorReadLine()

            ' Get reply
            sReturn = p.StandardOutput.ReadToEnd()

            ' Wait for exit
            p.WaitForExit()
            p.Dispose()
        Catch ex As Exception
            ' Exceptions from starting the program, such as a missing file, end up here with an
            ' empty return value.
            sErr = ex.Message
        End Try

        ' Return
        Return sReturn

    End Function

    ' **************************************************************************************
    ' Get application path
    ' *********************
    '
    ' PURPOSE
    ' Gets path of the application
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Function AppPath() As String
        ' Returns the folder of the running executable with a trailing backslash, so
        ' C:\Tools\App.exe gives C:\Tools\; any exception leaves an empty string.
        Dim sAppPath As String = ""

        Try
            sAppPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)

            ' Added only when missing, since a root folder such as C:\ already ends with one;
            ' callers append file names straight onto the result.
            If Right(sAppPath, 1) <> "\" Then sAppPath &= "\"
        Catch ex As Exception

        End Try

        AppPath = sAppPath
    End Function

    ' **************************************************************************************
    ' Returns application data path
    ' *********************
    '
    ' History
    ' 1.0.32
    '
    ' **************************************************************************************
    Public Function AppDataPath() As String
        ' Returns the all-users application data folder with a trailing backslash, or an empty
        ' string on error; LoadSettings adds the assembly name to form the settings folder.
        Dim sAppPath As String = ""

        Try
            sAppPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

            If Right(sAppPath, 1) <> "\" Then sAppPath &= "\"
        Catch ex As Exception

        End Try

        AppDataPath = sAppPath
    End Function

    ' **************************************************************************************
    ' Separate strings
    ' ****************
    '
    ' PURPOSE
    ' Get a value from a separated list, starting at 1.
    '
    ' HISTORY
    ' 1.0.1 
    '
    '
    ' **************************************************************************************
    Public Function GetString(ByVal sString As String, ByVal nNo As Integer, ByVal Segregator As String) As String
        ' Picks the nNo-th piece, counted from 1, after splitting on Segregator:
        ' GetString("a,b,c", 2, ",") gives "b".
        Dim vSplitString As String()
        Dim sReturn As String = ""

        Try
            ' Zero or negative positions return an empty string before any split.
            If nNo <= 0 Then
                GetString = ""
                Exit Function
            Else
                vSplitString = Split(sString, Segregator)

                ' UBound is the piece count minus one, so asking for piece 4 of "a,b,c" tests 4 -
                ' 1 = 3 > 2 and returns an empty string.
                If (nNo - 1) > UBound(vSplitString) Then
                    GetString = ""
                Else
                    sReturn = vSplitString(nNo - 1)

                    GetString = sReturn
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ' **************************************************************************************
    ' Delay
    ' *****************
    '
    ' PURPOSE
    ' Delays the current process for a number of defined milliseconds.
    '
    ' RETURNS
    ' True or False  
    '
    ' HISTORY
    ' 1.0.1 Changed the Function from a sub to a Function type. 
    ' **************************************************************************************
    Public Function Delay(ByVal nPauseTime As Double) As Boolean
        ' Busy-waits by polling TickCount against the start time plus nPauseTime milliseconds.
        Dim nStartTime As Double

        nStartTime = System.Environment.TickCount

        ' Loop until time is finished 
        While System.Environment.TickCount < nStartTime + nPauseTime
            ' DoEvents keeps processing window messages during the wait, so the UI stays
            ' responsive and other event handlers can run before Delay returns.
            Application.DoEvents()
        End While
    End Function

    ' **************************************************************************************
    ' System status
    ' *************
    '
    ' PURPOSE
    ' Informs user of a waiting process
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Function SystemStatus(ByVal bStatus As Boolean) As Boolean
        ' True shows the wait cursor and False restores the default cursor.
        Try
            If bStatus = True Then
                Cursor.Current = Cursors.WaitCursor ' Wait cursor
            Else
                Cursor.Current = Cursors.Default ' Default cursor
            End If
        Catch ex As Exception
        End Try
    End Function

    ' **************************************************************************************
    ' Write string data
    ' *****************
    '
    '
    ' RETURNS
    ' True or False
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Function WriteDataToFile(ByVal sFileName As String,
                                    ByVal sData As String,
                                    ByVal FM As FileMode,
                                    ByRef sErr As String) As Boolean
        ' FM decides what happens to an existing file: FileMode.Append adds to its end and
        ' FileMode.Create replaces it. sData is written followed by a line break.
        Dim bSuccess As Boolean = False
        Dim fs As FileStream = Nothing
        Dim sw As StreamWriter

        Try
            ' Create a file 
            fs = New FileStream(sFileName, FM)

            ' Create writer 
            sw = New StreamWriter(fs)

            ' Write data
            sw.WriteLine(sData)

            ' Close
            sw.Close()
            ' Set only after Close, so a failure while flushing the writer still returns False.
            bSuccess = True ' Success

            ' Relase Memory
            sw = Nothing
        Catch ex As Exception
            sErr = ex.Message
            ' If the writer was never created, the stream opened first is closed here so the file
            ' is not left locked.
            If Not fs Is Nothing Then fs.Close()
        End Try

        ' Return result
        Return bSuccess

    End Function

    ' **************************************************************************************
    ' Get data from file
    ' *******************
    '
    ' PURPOSE
    ' Gets data from text file
    '
    ' RETURNS
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Function GetDataFromTextFile(ByVal sFileName As String,
                                        ByRef sErr As String) As String
        ' Rebuilds the file line by line with vbCrLf after every line, so a file holding "COM3"
        ' with no line break comes back as "COM3" plus vbCrLf. A file that does not exist returns
        ' an empty string with sErr left empty.
        Dim sData As String = ""
        Dim sReturn As String = ""
        Dim sr As StreamReader = Nothing

        ' Initialise variables
        sErr = ""
        GetDataFromTextFile = ""

        Try
            ' Set data
            sData = ""

            ' Check if exists
            If File.Exists(sFileName) Then
                ' Read file
                sr = File.OpenText(sFileName)

                ' Read data
                While sr.Peek() <> -1
                    sReturn = sr.ReadLine
                    sData = sData & sReturn & vbCrLf
                End While

                ' Close file
                sr.Close()

                ' Release file
                sr = Nothing
            End If

            ' Save return
            GetDataFromTextFile = sData
        Catch ex As Exception
            sErr = ex.Message
            ' Closes the reader on failure so the file is not left open.
            If Not sr Is Nothing Then sr.Close()
        End Try
    End Function

    ' **************************************************************************************
    ' Load settings
    ' *************
    '
    ' PURPOSE
    ' Sets the data folder and the config files, and reads the saved values back before the
    ' setup wizard opens. A missing file leaves its value empty.
    '
    ' HISTORY
    '
    ' **************************************************************************************
    Public Sub LoadSettings()
        ' sErr is cleared by each GetDataFromTextFile call, so after the reads it only holds an
        ' error from the last file.
        Dim sErr As String = ""
        Dim aiAssembly As New AssemblyInfo

        msAppTitle = MyResources.GetValue(ResourceName.String_Title)
        msAppVer = aiAssembly.Version
        ' vVIDs must be set here, before any port search runs, since GetZebraBluetoothPort loops
        ' over it.
        vVIDs = Split("05E0|0A5F", "|")

        ' The settings folder sits under the shared application data folder, named after this
        ' assembly; CreateDirectory does nothing when it already exists.
        msDataPath = AppDataPath() & aiAssembly.AsmName & "\"
        Directory.CreateDirectory(msDataPath)

        msConfigFile_COM = msDataPath & "COM.txt"
        msConfigFile_AutoStart = msDataPath & "AutoStart.txt"
        msConfigFile_AutoSelectCOM = msDataPath & "AutoSelectCOM.txt"
        msConfigFile_Mode = msDataPath & "Mode.txt"
        msConfigFile_Encoder = msDataPath & "Encoder.txt"
        msConfigFile_Log = msDataPath & "Log.txt"
        msConfigFile_Suffix = msDataPath & "Suffix.txt"
        msConfigFile_SendData = msDataPath & "SendData.txt"

        ' Replace strips every line break, so a saved "COM3" plus vbCrLf becomes "COM3", and a
        ' missing file leaves the value empty.
        msCurrentCOM = Replace(GetDataFromTextFile(msConfigFile_COM, sErr), vbCrLf, "")
        msAutoStart = Replace(GetDataFromTextFile(msConfigFile_AutoStart, sErr), vbCrLf, "")
        msAutoCOM = Replace(GetDataFromTextFile(msConfigFile_AutoSelectCOM, sErr), vbCrLf, "")
        msMode = Replace(GetDataFromTextFile(msConfigFile_Mode, sErr), vbCrLf, "")
        msEncoder = Replace(GetDataFromTextFile(msConfigFile_Encoder, sErr), vbCrLf, "")
        msLog = Replace(GetDataFromTextFile(msConfigFile_Log, sErr), vbCrLf, "")
        msAddSuffixKey = Replace(GetDataFromTextFile(msConfigFile_Suffix, sErr), vbCrLf, "")
        msSendDataMode = Replace(GetDataFromTextFile(msConfigFile_SendData, sErr), vbCrLf, "")
    End Sub

End Module
