' SubMsg's boxes, read and closed from a timer while they are open (under Mono a box is a form
' in Application.OpenForms, its text in the field msgbox_text).
Public Class MsgTests

    ''' <summary>
    ''' Calls SubMsg while a 100 ms timer polls the open forms. The box is modal, so its message
    ''' loop keeps the timer ticking. When the timer finds the box, it copies the caption and text,
    ''' then presses the accept button, which lets SubMsg return its result.
    ''' </summary>
    Private Shared Function ShowAndPressOk(number As Short, ByRef title As String, ByRef text As String) As Short
        Dim timer As New Timer With {.Interval = 100}
        Dim shownTitle = "", shownText = ""
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In Application.OpenForms
                    If form.GetType().Name = "MessageBoxForm" Then
                        ' The timer is stopped before the click, so a later tick cannot act on the
                        ' box while it closes.
                        timer.Stop()
                        shownTitle = form.Text
                        shownText = CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))
                        form.AcceptButton.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        Try
            Return modMsg.SubMsg(number, "")
        Finally
            timer.Dispose()
            title = shownTitle
            text = shownText
        End Try
    End Function

    <Fact>
    Public Sub CompletionAndFailureBoxesShowTheirTextUnderTheCaption()
        Dim title = "", text = ""

        ' The box's caption is taken from the main form's Text.
        Assert.Equal(CShort(MsgBoxResult.Ok), ShowAndPressOk(MSG_COMPLETE_DWR_S02DN, title, text))
        Assert.Equal(Global.DWR_S02DN_Updater_for_User.My.MyProject.Forms.FrmMain.Text, title)
        Assert.Equal("Firmware of DWR-S02DN was updated to 1.18." & vbCrLf & "Please confirm a version from a VERSION menu of DWR-S02DN.", text)

        ShowAndPressOk(MSG_ERR_UPDATE, title, text)
        Assert.Equal("An error occurred during update. After rebooting DWR-S02DN, please update it again.", text)
    End Sub

    <Fact>
    Public Sub VersionDetailShowsDestinationAndPort()
        Dim title = "", text = ""
        ' An empty port is shown as "Nothing", as is the default destination.
        strSelectComPort = ""
        ShowAndPressOk(MSG_VERSION_DETAIL, title, text)
        Assert.EndsWith("Destination: Nothing" & vbCrLf & vbCrLf & "COM Port: Nothing", text)
        Assert.StartsWith("DWR-S02DN Version 1.18 Updater", text)

        strSelectDestination = "JB"
        strSelectComPort = "COM3"
        Try
            ShowAndPressOk(MSG_VERSION_DETAIL, title, text)
            Assert.EndsWith("Destination: JB" & vbCrLf & vbCrLf & "COM Port: COM3", text)
        Finally
            ' Restores the shared globals for the other tests. These tests run one at a time under
            ' the assembly attribute, so shared state cannot overlap.
            strSelectDestination = "Nothing"
            strSelectComPort = ""
        End Try
    End Sub
End Class
