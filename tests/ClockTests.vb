''' <summary>
''' Checks the clock label, the music choice, the one-shot and daily alarms, the countdown and the
''' tray menu. A music file must be accepted through the dialog's OK event before RadWake, RadTimer
''' and chkED are enabled. Ringing is seen only as message box titles caught in Boxes and as the
''' Audio lines in Output.
''' </summary>
Public Class ClockTests
    Inherits FormTest

    <Fact>
    Public Sub FormOpensAndClockShowsTheTime()
        Dim f = OpenMain()
        Pump(700)
        Dim shown As Date = Date.ParseExact(f.lblTime.Text, "yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        ' Two seconds allows for the label lagging a tick behind Now.
        Assert.InRange((Now - shown).TotalSeconds, 0, 2)
        Assert.True(f.NFI.Visible)
        Assert.Empty(Boxes)
    End Sub

    ''' <summary>Chooses a music file in the dialog, as 音楽選択 lets a user do.</summary>
    Private Function ChooseMusic(ByVal f As Global.GarnoNia.GarnoNia, ByVal exists As Boolean) As String
        Dim file As String = IO.Path.Combine(DataHome, "song.mid")
        IO.Directory.CreateDirectory(DataHome)
        ' Any readable bytes are enough, because loading only reads the file; when exists is
        ' False, nothing is written and loading fails.
        If exists Then IO.File.WriteAllBytes(file, New Byte() {77, 84, 104, 100})
        f.OFD.FileName = file
        Raise(f.OFD, "OnFileOk", New ComponentModel.CancelEventArgs)
        Return file
    End Function

    <Fact>
    Public Sub ChosenMusicEnablesAlarmAndTimer()
        Dim f = OpenMain()
        ChooseMusic(f, True)
        Assert.True(f.RadWake.Enabled And f.RadTimer.Enabled And f.chkED.Enabled)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub MusicThatCannotBeLoadedShowsItsErrorAndEnablesNothing()
        Dim f = OpenMain()
        ChooseMusic(f, False)
        Assert.Equal(New String() {"Error"}, Boxes)
        Assert.False(f.RadWake.Enabled Or f.RadTimer.Enabled Or f.chkED.Enabled)
    End Sub

    <Fact>
    Public Sub AlarmRingsWhenTheClockReachesTheWakeTime()
        Dim f = OpenMain()
        Dim song = ChooseMusic(f, True)
        Raise(f.RadWake, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.False(f.MTxtWake.ReadOnly)
        f.MTxtWake.Text = Now.AddSeconds(1).ToString("yyyy/MM/dd HH:mm:ss")
        ' The wake time is one second ahead, and 2100 ms leaves about a second of margin for the
        ' alarm to fire.
        Pump(2100)
        Assert.Equal(New String() {"目覚まし"}, Boxes)
        Assert.Contains("Audio: play " & song, Output.ToString)
    End Sub

    <Fact>
    Public Sub DailyAlarmMatchesTheTimeOfDay()
        Dim f = OpenMain()
        ChooseMusic(f, True)
        f.chkED.Checked = True
        ' Checking chkED turns the box into a time of day with the seconds reset to 00; unchecking
        ' it restores the full date mask.
        Assert.Equal(Now.ToString("HH:mm:") & "00", f.MTxtWake.Text)
        f.MTxtWake.Text = Now.AddSeconds(1).ToString("HH:mm:ss")
        Pump(1600)
        Assert.Contains("目覚まし", Boxes)
        f.chkED.Checked = False
        Assert.Equal("0000/00/00 00:00:00", f.MTxtWake.Mask)
    End Sub

    <Fact>
    Public Sub CountdownRingsAtItsIntervalAndStopEndsIt()
        Dim f = OpenMain()
        ChooseMusic(f, True)
        Raise(f.RadTimer, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        f.MTxtTimer.Text = "00:00:01"
        f.btnTimeSet.PerformClick()
        ' One second in the box gives 1000 ms, so Pump(1300) covers one tick.
        Assert.Equal(1000, f.TM_TIMER.Interval)
        Assert.Equal("Stop", f.btnTimeSet.Text)
        Pump(1300)
        Assert.Contains("タイマー", Boxes)
        ' A second click on the same button stops the music and the timer.
        f.btnTimeSet.PerformClick()
        Assert.Contains("Audio: stop", Output.ToString)
        Assert.Equal("Set", f.btnTimeSet.Text)
        Assert.False(f.TM_TIMER.Enabled)
    End Sub

    ''' <summary>
    ''' Minimizing hides the window (GarnoNia_Resize); only a window manager minimizes it, so here it is
    ''' hidden as that leaves it. The tray menu brings it back; 終了 hides the icon and ends, keeping the
    ''' birthday.
    ''' </summary>
    <Fact>
    Public Sub TrayMenuRestoresAndEnds()
        Dim f = OpenMain()
        f.Visible = False
        f.元に戻すToolStripMenuItem.PerformClick()
        Assert.True(f.Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        f.終了ToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.False(f.NFI.Visible)
        ' The file is there even though no birthday was entered, so 終了 writes it even when the box
        ' holds only today's date.
        Assert.True(IO.File.Exists(IO.Path.Combine(DataHome, "GarnoNia", "BirthDay.dat")))
    End Sub

End Class
