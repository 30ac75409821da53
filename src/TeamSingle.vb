''' <summary>
''' A form that lets the user pick a team and then one of its seasons, shows that season's record,
''' place, league and division, and passes the choice to teamproc. Load reads the configuration and,
''' if the database file exists, fills the team list with one "name - teamID - lgID" entry per
''' distinct row. Choosing a team refills the year list and puts the league in the lg label.
''' Choosing a year fills the Info label. The generate button needs a chosen year, so a team must be
''' picked first.
''' </summary>
Public Class TeamSingle
    Private Sub TeamSingle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'populate the team select listbox
        Dim ds2 As DataSet
        Dim t, r As Integer
        Dim sql, t1, t2 As String
        readconfig()

        If My.Computer.FileSystem.FileExists(dbpath) Then

            Dim Managers As DataSet = Nothing
            Dim Teams As DataSet = Nothing
            Dim Franchises As DataSet = Nothing
            sql = "select * from Managers;"
            datagrabber(sql, dbpath, "Managers", Managers)
            sql = "select * from Teams;"
            datagrabber(sql, dbpath, "Teams", Teams)
            sql = "select * from TeamsFranchises order by franchName;"
            datagrabber(sql, dbpath, "Franchises", Franchises)

            ds2 = Nothing

            sql = "select distinct lgID, teamID, franchID, name from Teams order by name;"
            datagrabber(sql, dbpath, "TInfo", ds2)
            ' With no rows the loop does not run and the team list stays empty.
            t = ds2.Tables("TInfo").Rows.Count()
            For r = 0 To t - 1
                t1 = ds2.Tables("TInfo").Rows(r).Item(0)
                ' Each entry is "name - teamID - lgID". The selection handlers split it on "-" and
                ' read the teamID and league from the end, so a name holding "-" does no harm.
                t2 = (ds2.Tables("TInfo").Rows(r).Item(3) & " - " & ds2.Tables("TInfo").Rows(r).Item(1) & " - " & t1)
                TeamSelect.Items.Add(t2)
            Next r
        Else
            MsgBox("Database file not found in " + dbpath)
            readconfig()


        End If
    End Sub


    Private Sub TeamSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeamSelect.SelectedIndexChanged
        Dim ts As String = TeamSelect.SelectedItem
        Dim ds2 As DataSet = Nothing
        Dim y As String = Nothing
        Dim sql, x, ts2 As String
        Dim s As Array = Split(ts, "-")
        ' For "Boston - BOS - AL" the split gives three parts, so UBound is 2, x becomes "BOS" and
        ' ts2 becomes "AL".
        x = Trim(s(UBound(s) - 1))
        ts2 = Trim(s(UBound(s)))
        Dim t, r As Integer
        ' Single quotes are doubled so that a quote in the teamID cannot end the SQL string
        ' literal.
        sql = "SELECT yearID, teamID from Teams where teamID='" & Replace(x, "'", "''") & "';"
        datagrabber(sql, dbpath, "Tyears", ds2)
        t = ds2.Tables("Tyears").Rows.Count()
        ' Clearing first stops the years of the previously chosen team from staying in the list.
        YearSelect.Items.Clear()
        For r = 0 To t - 1
            y = ds2.Tables("Tyears").Rows(r).Item(0)
            YearSelect.Items.Add(y)
        Next r
        ' The league is kept in this label because teamgen_Click reads it from there.
        lg.Text = ts2
    End Sub
    Private Sub YearSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YearSelect.SelectedIndexChanged
        'This shows the info in the label next to the create button.
        Dim ts As String = TeamSelect.SelectedItem
        Dim ds2 As DataSet = Nothing
        Dim x, sql, dn, lid, y As String
        Dim s As Array = Split(ts, "-")
        Dim sd As String
        x = Trim(s(UBound(s) - 1))
        lid = Trim(s(UBound(s)))
        Dim pk, wk As Integer
        sd = YearSelect.SelectedItem
        ' Clearing the year list leaves no selection, and Nothing compares equal to "" in Visual
        ' Basic, so the handler stops here.
        If sd = "" Then
            Exit Sub
        End If
        ' Val turns the year text into a number, so it goes into the SQL without quotes.
        sql = "SELECT * from Teams where teamID='" & Replace(x, "'", "''") & "' and yearID=" & Val(sd) & ";"


        datagrabber(sql, dbpath, "info", ds2)
        ' Columns are read by position, so a change in the column order of Teams changes what the
        ' label shows.
        wk = ds2.Tables("info").Rows(0).Item(8)
        pk = ds2.Tables("info").Rows(0).Item(9)
        If IsDBNull(ds2.Tables("info").Rows(0).Item(4)) = True Then
            dn = ""
        Else
            dn = ds2.Tables("info").Rows(0).Item(4)
        End If
        If IsDBNull(ds2.Tables("info").Rows(0).Item(5)) = True Then
            y = ""
        Else
            y = ds2.Tables("info").Rows(0).Item(5)
        End If
        ' Without a rank there is no suffix.
        If y = "" Then
        ElseIf y = 1 Then
            y = y & "st"
        ElseIf y = 2 Then
            y = y & "nd"
        ElseIf y = 3 Then
            y = y & "rd"
        ElseIf y > 3 Then
            y = y & "th"
        End If
        ' With wk 90, pk 72, rank "2nd", lid "AL" and dn "E", the label reads "90-72  2nd AL E".
        sd = wk & "-" & pk & "  " & y & " " & lid & " " & dn
        Info.Text = sd
    End Sub

  
    Private Sub teamgen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teamgen.Click
        If YearSelect.SelectedItem Then
            Dim ys, t1, lg As String

            ys = YearSelect.SelectedItem
            t1 = TeamSelect.SelectedItem
            lg = Me.lg.Text
            ' The full list entry is passed, not the split teamID.
            teamproc(ys, t1, lg)
        Else
            MsgBox("missing year")
        End If

    End Sub

    Private Sub options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles options.Click
        ' The config form opens without blocking this one.
        config.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
