' **************************************************************************************
' WMI stand-in
' ************
'
' Stands in for WMI (System.Management) on machines without Windows. It lists the Plug and
' Play devices from the text file named by the environment variable WMI_PNP_DEVICES, one
' device a line: ClassGuid, Name and DeviceID separated by tabs. A query returns the devices
' whose ClassGuid equals the one in its "WHERE ClassGuid ='...'"; with no variable or no file
' it returns no device.
'
' **************************************************************************************
Imports System.IO
Imports System.Text.RegularExpressions

Public Class ManagementObjectSearcher
    Private msQuery As String

    Public Sub New(ByVal sQuery As String)
        msQuery = sQuery
    End Sub

    Public Function [Get]() As List(Of ManagementObject)
        Dim lResult As New List(Of ManagementObject)
        Dim sFileName As String = Environment.GetEnvironmentVariable("WMI_PNP_DEVICES")
        Dim sClassGuid As String = Regex.Match(msQuery, "ClassGuid\s*=\s*'([^']*)'", RegexOptions.IgnoreCase).Groups(1).Value

        If String.IsNullOrEmpty(sFileName) OrElse Not File.Exists(sFileName) Then Return lResult

        For Each sLine As String In File.ReadAllLines(sFileName)
            Dim vFields As String() = sLine.Split(ControlChars.Tab)
            If String.Equals(vFields(0), sClassGuid, StringComparison.OrdinalIgnoreCase) Then
                lResult.Add(New ManagementObject(vFields))
            End If
        Next

        Return lResult
    End Function
End Class

Public Class ManagementObject
    Private mProperties As New Dictionary(Of String, Object)

    Friend Sub New(ByVal vFields As String())
        ' A field that the line lacks reads as Nothing, as a property WMI does not fill.
        If vFields.Length > 1 Then mProperties("Name") = vFields(1)
        If vFields.Length > 2 Then mProperties("DeviceID") = vFields(2)
    End Sub

    Default Public ReadOnly Property Item(ByVal sPropertyName As String) As Object
        Get
            Dim oValue As Object = Nothing
            mProperties.TryGetValue(sPropertyName, oValue)
            Return oValue
        End Get
    End Property
End Class
