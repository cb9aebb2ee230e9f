''' <summary>
''' Thin wrappers that drive the main form's update progress bar and its message label, so other
''' modules never touch those controls directly.
''' </summary>
Module modProgressBar
    Public Sub InitProgressBar()
        FrmMain.PrgBarUpdate.Value = 0
        FrmMain.PrgBarUpdate.Visible = False
    End Sub
    ''' <summary>
    ''' Style codes other than the three constants leave the current style unchanged.
    ''' </summary>
    Public Sub ControlBarStyleProgressBar(ByVal style As Integer)
        Select Case style

            Case STYLE_BLOCKS

                FrmMain.PrgBarUpdate.Style = ProgressBarStyle.Blocks

            Case STYLE_CONTINUOUS

                FrmMain.PrgBarUpdate.Style = ProgressBarStyle.Continuous

            Case STYLE_MARQUEE

                FrmMain.PrgBarUpdate.Style = ProgressBarStyle.Marquee

        End Select
    End Sub
    Public Sub ControlVisibleProgressBar(ByVal bVisible As Boolean)
        FrmMain.PrgBarUpdate.Visible = bVisible
    End Sub
    Public Sub SetProgressBarValue(ByVal val As Integer)

        ' The WinForms ProgressBar throws if the value is outside its Minimum–Maximum range.
        FrmMain.PrgBarUpdate.Value = val

    End Sub
    Public Sub InitProgressBarMsg()
        FrmMain.LblProgress.Text = ""
    End Sub
    Public Sub PutProgressBarMsg(ByVal strMsg As String)
        FrmMain.LblProgress.Text = strMsg
    End Sub
End Module
