' modProgressBar on the main form's default instance, shown so that Visible reads true.
Public Class ProgressBarTests

    <Fact>
    Public Sub ProgressSubsDriveTheMainFormsBarAndLabel()
        Dim form = Global.DWR_S02DN_Updater_for_User.My.MyProject.Forms.FrmMain
        ' A form that is not shown reads Visible as False, so the form is shown first.
        form.Show()

        ControlVisibleProgressBar(True)
        Assert.True(form.PrgBarUpdate.Visible)
        SetProgressBarValue(40)
        Assert.Equal(40, form.PrgBarUpdate.Value)
        ' InitProgressBar both zeroes the value and hides the bar.
        InitProgressBar()
        Assert.Equal(0, form.PrgBarUpdate.Value)
        Assert.False(form.PrgBarUpdate.Visible)

        ControlBarStyleProgressBar(STYLE_MARQUEE)
        Assert.Equal(ProgressBarStyle.Marquee, form.PrgBarUpdate.Style)
        ControlBarStyleProgressBar(STYLE_CONTINUOUS)
        Assert.Equal(ProgressBarStyle.Continuous, form.PrgBarUpdate.Style)
        ControlBarStyleProgressBar(STYLE_BLOCKS)
        Assert.Equal(ProgressBarStyle.Blocks, form.PrgBarUpdate.Style)
        ' A style number that is not known leaves the bar at Blocks, here the style set last.
        ControlBarStyleProgressBar(0)
        Assert.Equal(ProgressBarStyle.Blocks, form.PrgBarUpdate.Style)

        PutProgressBarMsg("Writing")
        Assert.Equal("Writing", form.LblProgress.Text)
        InitProgressBarMsg()
        Assert.Equal("", form.LblProgress.Text)
    End Sub

    <Fact>
    Public Sub ValueOutsideTheBarsRangeThrows()
        ' 101 exceeds the bar's Maximum of 100, so the ProgressBar's Value setter throws.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() SetProgressBarValue(101))
    End Sub
End Class
