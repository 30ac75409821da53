''' <summary>
''' Drives the main window through SampleRun.Create for two sample clubs and checks the roster file
''' each click of Create writes. Expected files are built by joining the three shared Harbor Gulls
''' arrays with the section marks that Entries keeps. The 25-man test also reads the processor
''' status list and the Starters window, which stays open after Create until Done is clicked.
''' </summary>
Public Class CreateTests
    Inherits SampleRun

    ''' <summary>
    ''' The header line reduces to "*A" under Entries, followed by the nine hitters in file order,
    ''' each as a two-digit position code and "Last, First".
    ''' </summary>
    Private Shared ReadOnly HarborLineup As String() = {"*A", "08 Dunne, Marcus", "05 Halden, Tom", "10 Petrosky, Sam", "03 Okonkwo, Ray", "07 Ashby, Leo", "09 Yates, Bob", "02 Brenner, Walt", "04 Ferrer, Luis", "06 Quinn, Jim"}
    ''' <summary>
    ''' Every pitcher carries position 01 and is listed in slot order, not by innings.
    ''' </summary>
    Private Shared ReadOnly HarborStaff As String() = {"01 Garvey, Ken", "01 Novak, Stan", "01 Reyes, Felipe", "01 Caldwell, John", "01 Mayhew, Pete", "01 Tanner, Rick", "01 Borowski, Gus", "01 Ellis, Chet", "01 Morrow, Herb", "01 Pike, Dan", "01 Unglaub, Art", "01 Wexler, Cecil"}
    Private Shared ReadOnly HarborBench As String() = {"04 Mercado, Andy", "07 Lindqvist, Eric", "03 Baker, Hollis", "02 Kessler, Dale", "05 Tafte, Eugene", "09 Sorensen, Nils", "06 Holly, Dean", "02 Vargas, Julio"}

    <Fact>
    Public Sub The25ManRosterHoldsLineupTenPitchersBenchAndReservesAndTheStartersWindowShowsTheLineup()
        Dim lines As String() = Create("Harbor Gulls - HBG - AL", "1975", True, "1975AHBG-25.dat")
        Assert.Equal("*A       E1975 Harbor Gulls AB Hit  2B  3B  HR  BB  SO RBI B DEF SB CS Gam Gam-P Gam-P Gam-P Gam-P", lines(0))
        ' In the 25-man file the first ten pitchers and five bench players come before "###".
        ' After it come the reserves: bench entries six to eight (Sorensen, Holly, Vargas), then
        ' pitchers eleven and twelve (Unglaub, Wexler).
        Assert.Equal(HarborLineup.Concat({"*Pitching"}).Concat(HarborStaff.Take(10)).Concat({"*Bench"}).Concat(HarborBench.Take(5)).Concat({"###"}).Concat(HarborBench.Skip(5)).Concat(HarborStaff.Skip(10)), Entries(lines))

        ' Petrosky bats at position 10, and 120 matches his DH games in the every-player line.
        Assert.Contains("petrosa01 10 120", Global.LanvoVik.My.MyProject.Forms.processor.Status.Items.Cast(Of String)())
        Dim lineup As Starters = Global.LanvoVik.My.MyProject.Forms.Starters
        Assert.True(lineup.Visible)
        ' Each box is filled by position code: 02 Brenner is the catcher and 10 Petrosky the DH.
        ' "Brenner, Walt" is shown as "Walt Brenner".
        Assert.Equal({"Walt Brenner", "Ray Okonkwo", "Luis Ferrer", "Tom Halden", "Jim Quinn", "Leo Ashby", "Marcus Dunne", "Bob Yates", "Sam Petrosky"},
                     {lineup.Catcher.Text, lineup.First.Text, lineup.Second.Text, lineup.Third.Text, lineup.SS.Text, lineup.LF.Text, lineup.CF.Text, lineup.RF.Text, lineup.DH.Text})
        ' The first five pitchers in slot order are offered as starters, and the sixth, Tanner, is
        ' shown as closer.
        Assert.Equal({"Ken Garvey", "Stan Novak", "Felipe Reyes", "John Caldwell", "Pete Mayhew"}, lineup.SP.Items.Cast(Of String)())
        Assert.Equal("Rick Tanner", lineup.closer.Text)
        lineup.Done.PerformClick()
        Assert.True(lineup.IsDisposed)
    End Sub

    ' The closer, Tanner, pitched fewer innings than the long reliever Borowski.
    <Fact>
    Public Sub TheEveryPlayerFileHoldsEveryHitterNotMainlyAPitcherAndEveryPitcherInSlotOrder()
        ' Without the 25-man box there is no "###" split, and every pitcher and bench player is
        ' listed.
        Dim lines As String() = Create("Harbor Gulls - HBG - AL", "1975", False, "1975AHBG-E.dat")
        Assert.Equal(HarborLineup.Concat({"*Pitching"}).Concat(HarborStaff).Concat({"*Bench"}).Concat(HarborBench), Entries(lines))
    End Sub

    <Fact>
    Public Sub WithoutGamesAtDhThePitcherBatsNinthAndTheDhBoxStaysEmpty()
        Dim lines As String() = Create("Prairie Larks - PRL - NL", "1975", True, "1975NPRL-25.dat")
        ' For the NL club the first eight hitters cover positions 02 to 09 in batting order, so
        ' sorting checks the set.
        Assert.Equal({"02", "03", "04", "05", "06", "07", "08", "09"}, lines.Skip(1).Take(8).Select(Function(l) Mid(l, 7, 2)).OrderBy(Function(p) p))
        ' The ninth batter is the pitcher: position 00 followed by his 01 code.
        Assert.Equal("00    01", lines(9))
        Assert.StartsWith("*Pitching", lines(10))
        Assert.Equal("", Global.LanvoVik.My.MyProject.Forms.Starters.DH.Text)
    End Sub
End Class
