' Sets up the main window and, once it is on screen, loads the saved settings and opens the setup
' dialog. Any exception from either step is shown in a critical message box. The resource module
' below builds one ResourceManager on first use and reads each bitmap or icon from it by name,
' using the culture held in Culture.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Management

' **************************************************************************************
' ComToKey
' ****
'
' History
' 1.0.5
'
' **************************************************************************************
Public Class MainForm
    ''' <summary>
    ''' Main
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.TrayIcon
    End Sub

    ''' <summary>
    ''' Handling Shown rather than the constructor means the window is visible before LoadSettings
    ''' fills the shared settings the dialog relies on; if LoadSettings throws, the dialog is not
    ''' opened at all.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            LoadSettings()

            ' The module's dialog, not Form.ShowDialog: this form is already visible.
            OtherMethods.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, MyResources.GetValue("Error"))
        End Try
    End Sub

End Class

Namespace My.Resources
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
Friend Module Resources
    ''' <summary>
    ''' Stays Nothing until the ResourceManager property first runs, then holds the one manager
    ''' reused by every lookup.
    ''' </summary>
    Private resourceMan As Global.System.Resources.ResourceManager
    Private resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' Lazy creation: only the first read builds the manager over this module's assembly,
            ' so every later property call skips construction.
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Zebra_ComToKey_App.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            ' Nothing unless set, in which case ResourceManager.GetObject uses the current UI
            ' culture.
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    Friend ReadOnly Property CDC() As Bitmap
        Get
            ' GetObject gives Nothing for an unknown name, and CType then returns Nothing instead
            ' of throwing, so callers must allow for a missing image.
            Dim obj As Object = ResourceManager.GetObject("CDC", resourceCulture)
            Return CType(obj, Bitmap)
        End Get
    End Property

    Friend ReadOnly Property CDC_Disabled_DTE() As Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CDC_Disabled_DTE", resourceCulture)
            Return CType(obj, Bitmap)
        End Get
    End Property

    Friend ReadOnly Property logo() As Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("logo", resourceCulture)
            Return CType(obj, Bitmap)
        End Get
    End Property

    Friend ReadOnly Property RS232() As Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RS232", resourceCulture)
            Return CType(obj, Bitmap)
        End Get
    End Property

    Friend ReadOnly Property SSP() As Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SSP", resourceCulture)
            Return CType(obj, Bitmap)
        End Get
    End Property

    Friend ReadOnly Property TrayIcon() As Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("TrayIcon", resourceCulture)
            ' The constructor assigns this icon to the main window.
            Return CType(obj, Icon)
        End Get
    End Property
End Module
End Namespace
