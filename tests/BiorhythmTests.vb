''' <summary>
''' Drives the main form as a user would: it enters a birthday through EnterBirthDay, then reads
''' back the picBio chart, the fortune at the start of TSS and the splBio popup. Days are counted
''' back from today, so the days lived mod 28 and mod 33 pick the fortune and where each curve
''' crosses. Each test gets a fresh data folder, so a birthday saved in one test never reaches
''' another.
''' </summary>
Public Class BiorhythmTests
    Inherits FormTest

    Private Shared Function DaysAgo(ByVal days As Integer) As String
        Return Now.Date.AddDays(-days).ToString("yyyy/MM/dd")
    End Function

    <Fact>
    Public Sub EnteredBirthDayRedrawsChartAndFortune()
        Dim f = OpenMain()
        ' Kept so that NotSame can show that a new Image object was assigned; it compares
        ' references, not pixels.
        Dim chart As Image = f.picBio.Image
        EnterBirthDay(f, DaysAgo(1))
        Assert.True(f.MTxtBirthDay.ReadOnly)
        Assert.NotSame(chart, f.picBio.Image)
        ' One day lived is 1 mod 28 and 1 mod 33, which puts both cycles in their early halves,
        ' hence 大吉.
        Assert.StartsWith("大吉", f.TSS.Text)
    End Sub

    <Fact>
    Public Sub UnreadableBirthDayResetsTheBoxToToday()
        Dim f = OpenMain()
        EnterBirthDay(f, "2026/13/45")
        Assert.Equal(Now.ToString("yyyy/MM/dd"), f.MTxtBirthDay.Text)
        Assert.False(f.MTxtBirthDay.ReadOnly)
        Assert.Same(f.MTxtBirthDay, f.ActiveControl)
    End Sub

    ''' <summary>
    ''' Born 23 days ago: the 23-day curve crosses the middle line today (x 156), the 28-day one five
    ''' days later (x 207) and the 33-day one ten days later (x 259).
    ''' </summary>
    <Theory>
    <InlineData(156, "LawnGreen")>
    <InlineData(207, "Red")>
    <InlineData(259, "Turquoise")>
    Public Sub EachCurveCrossesTheMiddleOnWholeCycles(ByVal x As Integer, ByVal pen As String)
        Dim f = OpenMain()
        EnterBirthDay(f, DaysAgo(23))
        Dim chart = CType(f.picBio.Image, Bitmap)
        Dim ys = Enumerable.Range(0, chart.Height).Where(Function(y) chart.GetPixel(x, y).ToArgb() = Color.FromName(pen).ToArgb())
        ' Integer division gives the middle row; with a height of 100, rows 48 to 52 count as a
        ' crossing.
        Assert.Contains(ys, Function(y) Math.Abs(y - chart.Height \ 2) <= 2)
    End Sub

    ''' <summary>
    ''' Days lived mod 28 and mod 33: 14 is a zero day (凶), 20 and 20 are both late halves (末吉),
    ''' 15 and 15 one early half (中吉), 1 and 1 both (大吉).
    ''' </summary>
    <Theory>
    <InlineData(14, "凶")>
    <InlineData(20, "末吉")>
    <InlineData(15, "中吉")>
    <InlineData(1, "大吉")>
    Public Sub FortuneFollowsTheCycles(ByVal daysLived As Integer, ByVal fortune As String)
        Dim f = OpenMain()
        EnterBirthDay(f, DaysAgo(daysLived))
        Assert.StartsWith(fortune, f.TSS.Text)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub ANewDayRedrawsChartAndFortune()
        Dim f = OpenMain()
        Dim chart As Image = f.picBio.Image
        ' Cleared so that StartsWith can pass only if the fortune is written again.
        f.TSS.Text = ""
        ' Setting the private m_LastDate back one day makes the form see a change of date while
        ' Pump runs the message loop.
        f.GetType().GetField("m_LastDate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, Now.Date.AddDays(-1))
        Pump(700)
        Assert.NotSame(chart, f.picBio.Image)
        ' With no birthday entered, the box holds today's date, so zero days are lived, which is a
        ' zero day on both cycles.
        Assert.StartsWith("凶", f.TSS.Text)
    End Sub

    <Fact>
    Public Sub BirthDayIsKeptFromExitToNextStart()
        Dim f = OpenMain()
        Assert.Equal(Now.ToString("yyyy/MM/dd"), f.MTxtBirthDay.Text)
        Assert.False(f.MTxtBirthDay.ReadOnly)
        EnterBirthDay(f, "1976/08/25")
        f.Dispose()
        Assert.True(IO.File.Exists(IO.Path.Combine(DataHome, "GarnoNia", "BirthDay.dat")))
        f = OpenMain()
        Assert.Equal("1976/08/25", f.MTxtBirthDay.Text)
        Assert.True(f.MTxtBirthDay.ReadOnly)
    End Sub

    <Fact>
    Public Sub HoverShowsTodaysReadingAndLeaveClosesIt()
        Dim f = OpenMain()
        EnterBirthDay(f, DaysAgo(100))
        Raise(f.picBio, "OnMouseHover", EventArgs.Empty)
        Dim popup = Application.OpenForms.OfType(Of Global.GarnoNia.splBio).Single()
        ' 100 days lived is 3 whole 28-day cycles plus 16, hence the 16th day.
        Assert.Contains("28日周期の16日目", popup.lblBio.Text)
        Assert.Contains(f.TSS.Text, popup.lblBio.Text)
        Raise(f.picBio, "OnMouseLeave", EventArgs.Empty)
        Assert.True(popup.IsDisposed)
    End Sub

End Class
