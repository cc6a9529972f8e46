''' <summary>
''' Opens at most one setup PopupForm at a time and shows it modally. After it closes, the form is
''' disposed, and a DialogResult of Abort ends the application.
''' </summary>
Module OtherMethods
    ' History
    ' 1.0.22 Changed to single instance
    Private PF As PopupForm

    ' **************************************************************************************
    ' Exit application
    ' ****************
    '
    ' History
    '
    ' **************************************************************************************
    Public Sub ExitApplication()
        ' Close
        Application.Exit()
    End Sub

    ' **************************************************************************************
    ' Create Dialog
    ' ***************
    '
    ' History
    ' 1.0.23
    '
    ' **************************************************************************************
    Public Sub ShowDialog()
        Dim bClose As Boolean = False

        ' Open
        If Not PF Is Nothing Then
            ' A form that exists and is not disposed is still open, so a second call returns
            ' without opening another.
            If PF.IsDisposed = False Then
                Exit Sub
            End If
        End If

        PF = New PopupForm

        PF.ShowDialog()

        ' DialogResult is read before Dispose, and PF is cleared afterwards so the next call
        ' creates a fresh form.
        bClose = (PF.DialogResult = System.Windows.Forms.DialogResult.Abort)

        ' Release 
        PF.Dispose()
        PF = Nothing

        ' Exit    
        If bClose Then
            Application.Exit()
        End If

    End Sub

End Module
