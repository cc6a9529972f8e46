' Reads localized strings from the project's resource manager, and reports or switches the UI
' language through enum names that mirror culture codes with underscores. Setting Language changes
' the current thread's UI culture, which later GetObject lookups on that thread use because no
' culture is passed. Lookup errors are swallowed and never reach callers.
Imports System.Threading
Imports System.Globalization
Public Enum ResourceName
    String_Title
End Enum

Public Enum CultureCodeName
    en_US
    zh_CN
    ja_JP
End Enum

Public Class MyResources
    Public Shared Function GetValue(ByVal name As ResourceName) As String
        Dim sValue As String = ""
        Try
            ' Any exception from the lookup or the CStr conversion leaves the empty-string
            ' default.
            sValue = CStr(My.Resources.Resources.ResourceManager.GetObject(name.ToString))
        Catch ex As Exception
        End Try
        Return sValue
    End Function
    Public Shared Function GetValue(ByVal sName As String) As String
        Dim sValue As String = ""
        Try
            sValue = CStr(My.Resources.Resources.ResourceManager.GetObject(sName))
        Catch ex As Exception
        End Try
        Return sValue
    End Function
    Public Shared Function GetValue_EX(ByVal sName As String) As String
        Dim sValue As String = ""
        Try
            sValue = CStr(My.Resources.Resources.ResourceManager.GetObject(sName))
        Catch ex As Exception
            ' Unlike GetValue, a failed lookup or conversion returns the requested key itself.
            sValue = sName
        End Try
        Return sValue
    End Function

    Public Shared Property Language() As CultureCodeName
        Get
            Dim cceResult As CultureCodeName = CultureCodeName.en_US
            ' For example, "zh-CN" becomes "zh_CN" and matches; "fr-FR" matches nothing and yields
            ' en_US.
            Dim sCode As String = Thread.CurrentThread.CurrentUICulture.ToString(). _
                          Replace("-", "_")
            For Each cceItem As CultureCodeName In [Enum].GetValues(GetType(CultureCodeName))
                If sCode = cceItem.ToString Then
                    cceResult = cceItem
                    Exit For
                End If
            Next
            Return cceResult
        End Get
        Set(ByVal value As CultureCodeName)
            Dim sCode As String

            sCode = value.ToString.Replace("_", "-")
            ' Only the calling thread's UI culture changes.
            Thread.CurrentThread.CurrentUICulture = CultureInfo.GetCultureInfo(sCode)
        End Set
    End Property

    Public Shared Function Get_Suport_Languages(ByRef sErr As String) As String
        sErr = ""
        Dim sLanguages As String = ""
        Try
            For Each cceItem As CultureCodeName In [Enum].GetValues(GetType(CultureCodeName))
                ' Every name ends with vbCrLf, so the result has a trailing line break.
                sLanguages = sLanguages + cceItem.ToString + vbCrLf
            Next
        Catch ex As Exception
            sErr = ex.Message
        End Try
        Return sLanguages
    End Function
End Class
