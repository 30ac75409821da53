''' <summary>
''' Checks the main window's club and season pickers and the record label, the options dialog that
''' reads and writes tgparms.cfg, and datagrabber's parameter binding. Each test starts from
''' SampleRun's fresh folder and sample database.
''' </summary>
Public Class MainWindowTests
    Inherits SampleRun

    <Fact>
    Public Sub StartListsEveryClubAsNameTeamAndLeagueByName()
        ' Clubs read "name - team - league" and are sorted by name.
        Assert.Equal({"Harbor Gulls - HBG - AL", "Prairie Larks - PRL - NL"}, Start().TeamSelect.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub PickingAClubListsItsSeasons()
        Dim main As TeamSingle = Start()
        main.TeamSelect.SelectedItem = "Prairie Larks - PRL - NL"
        Assert.Equal({"1975", "1976"}, main.YearSelect.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub PickingASeasonShowsRecordRankLeagueAndDivisionBesideTheCheckbox()
        Dim main As TeamSingle = Start()
        main.TeamSelect.SelectedItem = "Harbor Gulls - HBG - AL"
        main.YearSelect.SelectedItem = "1975"
        ' The label gives wins-losses, two spaces, then rank, league and division.
        Assert.Equal("95-67  1st AL E", main.Info.Text)
        main.TeamSelect.SelectedItem = "Prairie Larks - PRL - NL"
        main.YearSelect.SelectedItem = "1976"
        Assert.Equal("88-74  2nd NL W", main.Info.Text)
        main.YearSelect.SelectedItem = "1975"
        Assert.Equal("85-77  3rd NL W", main.Info.Text)
        ' The label must not overlap the 25-man checkbox.
        Assert.False(main.Info.Bounds.IntersectsWith(main.CB1.Bounds))
    End Sub

    <Fact>
    Public Sub OptionsSaveWritesBothPathsKeepingTheOneLeftEmptyAndCloseClosesIt()
        Start().options.PerformClick()
        Dim options As config = Global.LanvoVik.My.MyProject.Forms.config
        ' Label3 shows the database path and Label4 the output path.
        Assert.Equal({SampleDb, OutDir}, {options.Label3.Text, options.Label4.Text})
        options.outputpath.Text = "/elsewhere"
        options.Save.PerformClick()
        ' Only the output path was edited, so the database line is written back unchanged.
        Assert.Equal({SampleDb, "/elsewhere"}, File.ReadAllLines("tgparms.cfg"))
        options.Close.PerformClick()
        Assert.True(options.IsDisposed)
    End Sub

    <Fact>
    Public Sub WithoutTgparmsThePathsStayAsTheyWere()
        File.Delete("tgparms.cfg")
        ' The module paths are cleared so the test can see whether the dialog fills them again
        ' without a file.
        common.dbpath = Nothing
        common.outpath = Nothing
        Dim options As config = Global.LanvoVik.My.MyProject.Forms.config
        options.Show()
        Assert.Equal({"", ""}, {options.Label3.Text, options.Label4.Text})
        Assert.Null(common.dbpath)
    End Sub

    <Fact>
    Public Sub AQueryTakesItsValuesAsParametersAndHandsBackOnlyItsOwnRows()
        Dim ds As DataSet = Nothing
        ' Each ? is bound in order to the trailing values. The DataSet is passed by reference and
        ' comes back filled under the given table name.
        datagrabber("select yearID from Teams where teamID=?;", common.dbpath, "years", ds, "PRL")
        Assert.Equal({1975, 1976}, ds.Tables("years").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))))
        ' Reusing the table name replaces the earlier rows rather than adding to them.
        datagrabber("select yearID from Teams where teamID=? and yearID=?;", common.dbpath, "years", ds, "PRL", 1976)
        Assert.Equal(1, ds.Tables("years").Rows.Count)
        ' The quoted text is bound as a literal teamID, so it matches no club.
        datagrabber("select yearID from Teams where teamID=?;", common.dbpath, "years", ds, "x' or 'a'='a")
        Assert.Equal(0, ds.Tables("years").Rows.Count)
    End Sub
End Class
