Public Class ClockTests
    Inherits FormTest

    <Fact>
    Public Sub FormOpensAndClockShowsTheTime()
        Dim f = OpenMain()
        Pump(700)
        Assert.Equal(Now.ToString("yyyy/MM/dd HH:mm:ss"), f.lblTime.Text)
        Assert.True(f.NFI.Visible)
        Assert.Empty(Boxes)
    End Sub

End Class
