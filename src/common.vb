' Builds roster data files for one club and season from a SQLite database of batting, fielding,
' pitching, team and player records, and fills a window with the resulting starting lineup.
' readconfig sets the shared dbpath and outpath, and every read goes through datagrabber, which
' returns each query as a fresh DataSet. teamproc drives a run: it queries the club's rows, adds a
' "hitting" and a "pitching" table, and calls helpers that fill columns such as start, bord and
' slot. It then passes both tables to outfiler or outfilerall, whose fixed-width sections depend
' on those column values, so the helpers must finish first.
Option Explicit On
Imports System.IO


Module common

    ' The database file and the output folder, shared by every form and module.
    Public dbpath As String
    ''' <summary>
    ''' Both writers append a backslash and the file name to outpath, so it holds a folder path
    ''' without a trailing separator.
    ''' </summary>
    Public outpath As String

    '******************************************************************************************************
    Sub readconfig()

        ' tgparms.cfg in the working directory holds the database path on line 1 and the output
        ' path on line 2, the order config's Save writes. Without the file both keep their values.
        If File.Exists("tgparms.cfg") Then
            ' ReadAllLines gives one entry per line, taken as is with no trimming. A file with
            ' fewer than two lines makes lines(1) throw IndexOutOfRangeException after dbpath has
            ' already been replaced, and any lines after the second are ignored.
            Dim lines() As String = File.ReadAllLines("tgparms.cfg")
            dbpath = lines(0)
            outpath = lines(1)
        End If

    End Sub

    '******************************************************************************************************
    Sub datagrabber(ByVal sql As String, ByVal dbpath As String, ByVal tablename As String, ByRef ds As DataSet, ByVal ParamArray values() As Object)

        ' Runs sql on the SQLite file at dbpath through unixODBC's SQLite3 driver. values fill the
        ' ? placeholders in order. ds is handed back as a new DataSet whose table tablename holds
        ' this query's rows alone.
        Using con As New Odbc.OdbcConnection("Driver={SQLite3};Database=" & dbpath)
            ' ODBC ? markers are positional, so each parameter is added with an empty name and
            ' only the order of values matters: in teamproc's batting query, teamid fills the
            ' first ? and yr the second.
            Dim cmd As New Odbc.OdbcCommand(sql, con)
            ' When called with no values, as getnames does, the ParamArray is an empty array and
            ' the loop adds nothing, so the SQL text must carry its own filter.
            For Each v As Object In values
                cmd.Parameters.AddWithValue("", v)
            Next
            ' Assigning a new DataSet drops whatever the caller's variable held, so each call's
            ' result stands alone; teamproc therefore adds THitter and TPitcher after their
            ' queries, since anything added before would be lost with the old set.
            ds = New DataSet
            Dim da As New Odbc.OdbcDataAdapter(cmd)
            ' Fill opens the closed connection itself and closes it when done, so no Open call is
            ' needed; End Using disposes the connection even when the query throws, and the
            ' exception reaches the caller.
            da.Fill(ds, tablename)
        End Using

    End Sub

    '******************************************************************************************************
    Sub teamproc(ByVal ys As String, ByVal entry As String, ByVal league As String)

        ' Generates the roster of one club and season. entry is "name - teamID - lgID", as listed
        ' in TeamSingle. The hitters come first, then the pitchers, who copy their batting lines.
        Dim parts() As String = Split(entry, "-")
        ' The team ID is the second-to-last hyphen piece, so a club name containing hyphens still
        ' parses: "Some Club - XYZ - NL" splits into "Some Club ", " XYZ " and " NL", UBound is 2,
        ' and Trim(parts(1)) gives "XYZ". An entry with no hyphen makes the index -1 and throws.
        Dim teamid As String = Trim(parts(UBound(parts) - 1))
        ' Val reads the leading number of ys and returns 0 when there is none, so a blank season
        ' string queries year 0 and finds no rows.
        Dim yr As Integer = Val(ys)
        ' The five DataSets start as Nothing, and datagrabber replaces each one before use; hdat
        ' and pdat later also carry the added THitter and TPitcher tables.
        Dim hdat As DataSet = Nothing
        Dim fdat As DataSet = Nothing
        Dim pdat As DataSet = Nothing
        Dim tdat As DataSet = Nothing
        Dim qdat As DataSet = Nothing
        Dim q As Decimal = 0
        ' x and y become the row counts of the club's Batting and Pitching queries and are passed
        ' to every helper as the number of rows to walk; maxpos is the highest position number the
        ' lineup fills, 9 or 10.
        Dim i, x, y, maxpos As Integer

        ' processor is shown at the start of the run and is not hidden or closed here.
        processor.Show()

        ' The batting query filters by team ID and numeric year, passed as ODBC parameters in that
        ' order.
        datagrabber("select * from Batting where teamID=? and yearID=?;", dbpath, "Hitters", hdat, teamid, yr)
        ' x counts the club's Batting rows for the season; with none it is 0, and every loop below
        ' that walks hitters runs zero times.
        x = hdat.Tables("Hitters").Rows.Count
        createTHitter()
        ' THitter joins hdat only after the query, because datagrabber hands back a new DataSet;
        ' getnames and both writers read it as the "hitting" table.
        hdat.Tables.Add(THitter)
        ' q is the league's hit-by-pitch rate that season, the baseline of the hbpc grades.
        datagrabber("select sum(HBP) * 1.0 / (sum(AB) + sum(BB) + sum(HBP)) from Batting where lgID=? and yearID=?;", dbpath, "hbp", qdat, league, yr)
        ' The * 1.0 in the query makes SQLite divide as reals, not integers, so 400 HBP over 80000
        ' AB, 7600 BB and 400 HBP gives 400 / 88000 ≈ 0.004545. A league and year with no rows, or
        ' a zero denominator, yields NULL and leaves q at 0.
        If Not IsDBNull(qdat.Tables("hbp").Rows(0).Item(0)) Then q = qdat.Tables("hbp").Rows(0).Item(0)
        ' fillTHitter receives q with the raw rows and their count, so q has to be settled before
        ' this call.
        fillTHitter(x, hdat, q)
        ' getnames runs after fillTHitter. It reads each row's pid from the "hitting" table and
        ' writes the name, handedness and age back into the same rows, which the writers later
        ' print.
        getnames(x, hdat, yr, "hitting")
        ' Fielding rows come from their own query for the same club and year; their count goes to
        ' getfielding alongside x.
        datagrabber("select * from Fielding where teamID=? and yearID=?;", dbpath, "fielders", fdat, teamid, yr)
        ' fixof and pozsort receive only x and hdat, so whatever they use from fielding must
        ' already be in hdat when getfielding returns.
        getfielding(x, fdat.Tables("fielders").Rows.Count, hdat, fdat)
        fixof(x, hdat)
        ' fixof and then pozsort run on hdat before any lineup position is chosen below.
        pozsort(x, hdat)

        ' A club with games at DH (position 10) bats nine hitters; otherwise the pitcher bats ninth.
        maxpos = 9
        ' One DH row for any player is enough to give the club nine hitters. Besides the lineup,
        ' this lowers outfiler's bench by one, since maxpos enters its bench formula.
        If fdat.Tables("fielders").Select("POS = 'DH'").Length > 0 Then maxpos = 10
        ' findstart runs once per position in ascending order: catcher (2) through right field
        ' (9), plus DH (10) when maxpos is 10. Position 1 is never passed here, and the Starters
        ' boxes below use the same numbering.
        For i = 2 To maxpos
            findstart(x, i, hdat)
        Next
        ' bord runs once every position has been through findstart. The writers read bord values 1
        ' to maxpos - 1 as the batting order and values from 50 up as the bench and reserves.
        bord(x, hdat, maxpos)

        datagrabber("select * from Pitching where teamID=? and yearID=?;", dbpath, "Pitchers", pdat, teamid, yr)
        ' y counts the club's Pitching rows for the season, and the pitching helpers walk this
        ' many rows.
        y = pdat.Tables("Pitchers").Rows.Count
        createTPitcher("pitching")
        ' TPitcher is added after its query for the same reason as THitter, and the rest of the
        ' code reads it as the "pitching" table.
        pdat.Tables.Add(TPitcher)
        fillTPitcher(y, pdat)
        ' getnames is given y here, so it looks up a master row for every pitching row, just as it
        ' did for the hitters.
        getnames(y, pdat, yr, "pitching")
        ' pitchhit is the one call given both tables and both counts. It runs after the pitchers
        ' have names and before pstart, pcloser and prest.
        pitchhit(x, y, hdat, pdat)
        ' After pstart, pcloser and prest, the window below reads slots 1 to 5 as the rotation and
        ' 6 as the closer, and outfiler prints slots 1 to 10 in its pitching section.
        pstart(y, pdat)
        pcloser(y, pdat)
        prest(y, pdat)

        ' The Teams row supplies the league, year, team ID, division and name for the writers'
        ' header and file name; both writers read only its first row and throw if there is none.
        datagrabber("select * from Teams where teamID=? and yearID=?;", dbpath, "team", tdat, teamid, yr)
        ' The CB1 check box on TeamSingle picks the writer. Checked writes the "-25.dat" file with
        ' the lineup, up to ten pitchers, the bench and the reserves; unchecked writes the
        ' "-E.dat" file listing every pitcher and every other hitter, with no reserves section.
        If TeamSingle.CB1.Checked Then
            outfiler(pdat, hdat, y, x, maxpos, tdat)
        Else
            outfilerall(pdat, hdat, y, x, maxpos, tdat)
        End If

        ' The starting lineup window: each starter in the box of the position findstart gave him,
        ' the rotation in slot order in SP and the closer.
        Dim pname(10) As String
        ' pname is indexed by start, so entries 2 to 10 feed the position boxes and a start of 0
        ' or 1 fills an entry no box reads; if two rows share a start, the later one wins. An
        ' entry left unset stays Nothing and leaves its box empty, as DH does in a nine-hitter
        ' lineup.
        For i = 0 To x - 1
            pname(hdat.Tables("hitting").Rows(i).Item("start")) = hdat.Tables("hitting").Rows(i).Item("first") & " " & hdat.Tables("hitting").Rows(i).Item("last")
        Next
        Starters.Catcher.Text = pname(2)
        Starters.First.Text = pname(3)
        Starters.Second.Text = pname(4)
        Starters.Third.Text = pname(5)
        Starters.SS.Text = pname(6)
        Starters.LF.Text = pname(7)
        Starters.CF.Text = pname(8)
        Starters.RF.Text = pname(9)
        Starters.DH.Text = pname(10)
        ' Clearing SP and the closer box first keeps a previous club's pitchers out of the window
        ' when teamproc runs again.
        Starters.SP.Items.Clear()
        Starters.closer.Text = ""
        ' Select filters and sorts by slot in one step, so the rotation enters SP in slot order. A
        ' staff with no slot-6 row leaves the closer box empty, as it was just cleared.
        For Each r As DataRow In pdat.Tables("pitching").Select("slot < 7", "slot")
            If r.Item("slot") = 6 Then
                Starters.closer.Text = r.Item("first") & " " & r.Item("last")
            Else
                Starters.SP.Items.Add(r.Item("first") & " " & r.Item("last"))
            End If
        Next
        Starters.Show()

    End Sub


    '******************************************************************************************************
    Sub getnames(ByVal x As Integer, ByVal rawdata As DataSet, ByVal yr As Integer, ByVal tablename As String)

        Dim newdata As DataSet = Nothing
        Dim i As Integer = 0


        ' For each of the first x rows, one master lookup by the row's pid fills first, last, bat,
        ' throws and age in place. The DataSet passed in is changed and nothing is returned, and
        ' the same routine serves both "hitting" and "pitching" through tablename.
        For i = 0 To x - 1

            Dim pid As String

            ' pid must hold a value, because a DBNull cannot be assigned to the String and throws.
            pid = rawdata.Tables(tablename).Rows(i).Item("pid")

            Dim cmd As String
            ' Each apostrophe in the ID is doubled so that the ID still forms one SQLite string
            ' literal. The filter lives in the SQL text, so datagrabber is called below with no
            ' parameter values.
            cmd = "select * from master where playerID='" & Replace(pid, "'", "''") & "';"
            datagrabber(cmd, dbpath, "players", newdata)

            ' Only Rows(0) of the lookup is read, by ordinal: 16 and 17 go into first and last, 23
            ' and 24 into bat and throws, and 4 into the age. A pid with no master row makes
            ' Rows(0) throw and ends the whole run.
            rawdata.Tables(tablename).Rows(i).Item("first") = newdata.Tables("players").Rows(0).Item(16)
            rawdata.Tables(tablename).Rows(i).Item("last") = newdata.Tables("players").Rows(0).Item(17)
            ' A NULL at ordinal 23 or 24 falls back to "R", so every row leaves with a letter that
            ' the writers print and the pitcher rows compare.
            If IsDBNull(newdata.Tables("players").Rows(0).Item(23)) Then
                rawdata.Tables(tablename).Rows(i).Item("bat") = "R"
            Else
                rawdata.Tables(tablename).Rows(i).Item("bat") = newdata.Tables("players").Rows(0).Item(23)
            End If
            If IsDBNull(newdata.Tables("players").Rows(0).Item(24)) Then
                rawdata.Tables(tablename).Rows(i).Item("throws") = "R"
            Else
                rawdata.Tables(tablename).Rows(i).Item("throws") = newdata.Tables("players").Rows(0).Item(24)
            End If

            ' Age is yr minus the value at ordinal 4, so a value 27 below the season gives 27.
            ' Under Resume Next a failed subtraction, such as one with a NULL there, skips the
            ' assignment, and age keeps what the row already held.
            On Error Resume Next
            rawdata.Tables(tablename).Rows(i).Item("age") = yr - newdata.Tables("players").Rows(0).Item(4)
            ' Normal error handling returns here, so a failed lookup on the next row is raised
            ' instead of skipped.
            On Error GoTo 0                             'probably missing a birthdate

            newdata = Nothing

        Next i


    End Sub

    '******************************************************************************************************
    '******************************************************************************************************
    Sub outfiler(ByVal pdat As DataSet, ByVal bdat As DataSet, ByVal y As Integer, ByVal x As Integer, ByVal maxpos As Integer, ByVal tdat As DataSet)

        ' Writes the "-25.dat" file as one header line followed by four sections: the batting
        ' lineup in order, up to ten pitchers by slot, the bench by bord, and reserves. Reserves
        ' holds the hitters left after the bench and then the pitchers from slot rot onward.
        ' Values become text without a format string, so each column is right-aligned by prefixing
        ' spaces or zeros by hand.
        Dim a As String
        Dim b As Integer
        Dim c As Integer
        Dim d As String
        Dim e As Integer
        Dim f As String
        Dim g As Integer
        Dim i As Integer
        Dim j As String
        Dim k As Integer
        Dim m As String
        Dim n As String
        Dim q As Integer
        Dim writer As StreamWriter
        Dim file As String
        Dim s As String
        Dim t As Integer
        Dim u As String
        Dim w As String
        Dim z As Integer
        Dim aa As String
        Dim ab As Integer
        Dim ac As String
        Dim teampos As String
        Dim ad As Integer
        Dim ae As String
        Dim af As Integer
        Dim ag As String
        Dim ah As Integer
        Dim ai As String
        Dim am As String
        Dim an As Integer
        Dim ao As String
        Dim at As String
        Dim au As Integer
        Dim av As String
        Dim aw As Integer
        Dim az As String
        Dim ba As Integer
        Dim bb As String
        Dim bc As String
        Dim bd As Integer
        Dim year As Integer
        Dim lid As String
        Dim teamid As String
        ' Nothing joined with & yields an empty string, so a league code outside the Select Case
        ' below leaves ai empty and drops the league letter from both the header and the file
        ' name.
        teampos = Nothing
        ai = Nothing
        Dim divid As String
        ' Only row 0 of the team table is read; the query filtered by team and year, so that row
        ' is the club being written.
        lid = tdat.Tables("team").Rows(0).Item("lgID")
        year = tdat.Tables("team").Rows(0).Item("yearID")
        teamid = tdat.Tables("team").Rows(0).Item("teamID")

        ' A NULL division becomes one space, so the header keeps its width for clubs without a
        ' division.
        If IsDBNull(tdat.Tables("team").Rows(0).Item("divID")) Then
            divid = " "
        Else
            divid = tdat.Tables("team").Rows(0).Item("divID")
        End If


        Dim tname As String
        tname = tdat.Tables("team").Rows(0).Item("name")

        ' The league code maps to one letter used in both the header and the file name: AL and AA
        ' share "A", and NL and NA share "N".
        Select Case lid
            Case "AL", "AA"
                ai = "A"
            Case "NL", "NA"
                ai = "N"
            Case "FL"
                ai = "F"
            Case "PL"
                ai = "P"
            Case "UA"
                ai = "U"
        End Select


        ' The team name is made exactly 12 characters: shorter names are padded with spaces, and
        ' longer ones are cut to 12.
        Do While Len(tname) < 12
            tname = tname + " "
        Loop


        If Len(tname) > 12 Then
            tname = Left(tname, 12)
        End If
        ' The name joins outpath, a backslash, the year, the league letter, the team ID and
        ' "-25.dat", so league NL and team XYZ give the year followed by NXYZ-25.dat. StreamWriter
        ' replaces an existing file of that name.
        file = outpath & "\" & year & ai & teamid & "-25.dat"
        ' The writer stays open through all four sections and is closed once, at the end of the
        ' method.
        writer = New StreamWriter(file)


        ' Write, not WriteLine, is used here because this part and the column titles after it form
        ' one line. It reads "*", the league letter, seven spaces, the division character, the
        ' year, a space and the 12-character name.
        writer.Write("*" & ai & "       " & divid & year & " " & tname)

        '******************************************************************************************************
        writer.WriteLine(" AB Hit  2B  3B  HR  BB  SO RBI B DEF SB CS Gam Gam-P Gam-P Gam-P Gam-P")
        ' Batting order slots run from 1 to maxpos - 1, which is 1 to 9 with a DH and 1 to 8
        ' without. Each slot scans every hitter row, so rows print in bord order rather than table
        ' order, and hitters whose bord lies outside this range wait for the bench and reserves
        ' loops.
        For c = 1 To maxpos - 1

            '*********************************************************************
            For i = 0 To x - 1
                If bdat.Tables("hitting").Rows(i).Item("bord") = c Then 'this take cares of batting order

                    ' Age is printed as two digits, 7 as "07" and 28 as "28", followed by four
                    ' spaces before the position code.
                    af = bdat.Tables("hitting").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    writer.Write(ae)

                    writer.Write("    ")

                    ' The lineup position comes from start and is written as two digits, 02 to 10.
                    ' A start outside 2 to 10 sets nothing, and teampos keeps the value the
                    ' previous row left.
                    If bdat.Tables("hitting").Rows(i).Item("start") = 2 Then
                        teampos = "02"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 3 Then
                        teampos = "03"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 4 Then
                        teampos = "04"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 5 Then
                        teampos = "05"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 6 Then
                        teampos = "06"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 7 Then
                        teampos = "07"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 8 Then
                        teampos = "08"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 9 Then
                        teampos = "09"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 10 Then
                        teampos = "10"
                    End If

                    writer.Write(teampos & " ")

                    '*********************************************************************
                    at = bdat.Tables("hitting").Rows(i).Item("last") & ", " & bdat.Tables("hitting").Rows(i).Item("first")

                    ' The name reads "last, first" and is padded with spaces to 18 characters or
                    ' cut to 18, so an 11-character name gains seven spaces and a 25-character one
                    ' loses its last seven.
                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)

                    '***************************************************
                    b = bdat.Tables("hitting").Rows(i).Item("ab")
                    ' Counts are right-aligned in three characters: 7 gives "  7", 45 gives " 45",
                    ' and 100 or more is written as it is, so a four-digit count pushes the rest
                    ' of the row one place right. Each count is followed by a space.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")


                    ' Hits, doubles and triples below follow the same three-character rule.
                    z = bdat.Tables("hitting").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")

                    k = bdat.Tables("hitting").Rows(i).Item("db")
                    j = k
                    If k < 100 And k > 9 Then
                        j = " " & k
                    End If
                    If k < 10 Then
                        j = "  " & k
                    End If
                    writer.Write(j & " ")

                    au = bdat.Tables("hitting").Rows(i).Item("tp")
                    av = au
                    If au < 100 And au > 9 Then
                        av = " " & au
                    End If
                    If au < 10 Then
                        av = "  " & au
                    End If
                    writer.Write(av & " ")

                    '****************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("hr")
                    ' Home runs, walks, strikeouts and runs batted in use the same three-character
                    ' rule.
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ad = bdat.Tables("hitting").Rows(i).Item("bb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' hbpc follows the walks directly and takes the place of the space the other
                    ' counts get, so whatever hbpc holds sits between the walk and strikeout
                    ' fields.
                    writer.Write(ac & bdat.Tables("hitting").Rows(i).Item("hbpc"))
                    '''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("so")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '*************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("rbi")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ' Bats is a letter plus a space. def follows with no separator, and the
                    ' padding inside the stolen-base field is what divides the two.
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("bat") & " ")
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("def"))



                    '********************************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("sb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' Stolen bases and caught stealing are written back to back, with only the
                    ' padding of each three-character field between them; only the caught-stealing
                    ' field is followed by a space.
                    writer.Write(ac)

                    ad = bdat.Tables("hitting").Rows(i).Item("cs")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '************************
                    ad = bdat.Tables("hitting").Rows(i).Item("g")
                    ' Games played close the fixed-width part of the row, and the
                    ' games-at-position pairs that follow vary in number.
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    ''''''''''''''''''''''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("p1g")
                    ' Games at a position are zero-padded to three digits, 7 as "007" and 45 as
                    ' "045", then come a hyphen and the position number, with 10 written as "D".
                    ' So 12 games at DH read "012-D", and 130 at shortstop read "130-6".
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = "0" & ad
                    End If
                    If ad < 10 Then
                        ac = "00" & ad
                    End If
                    writer.Write(ac & "-")

                    ad = bdat.Tables("hitting").Rows(i).Item("p1")
                    ac = ad
                    If ad = 10 Then
                        ac = "D"
                    End If
                    writer.Write(ac & " ")

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p2g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p2g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p2")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p3g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p3g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p3")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p4g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p4g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p4")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''
                    If bdat.Tables("hitting").Rows(i).Item("p5g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p5g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p5")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p6g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p6g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p6")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p7g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p7g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p7")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p8g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p8g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p8")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p9g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p9g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p9")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''''''''''''''''''''''''''''''''


                    writer.WriteLine()
                End If
            Next i
            '*********************************************************************

        Next c


        ' When maxpos is 9 the loop wrote slots 1 to 8, and this line fills the ninth slot with
        ' age 00, four spaces and position 01, the same code the pitcher rows carry.
        If maxpos = 9 Then
            writer.WriteLine("00    01")        'in case only 9 position players found
        End If

        ' The pitching header ends the hitter section; the five columns after * print the pitching
        ' row's ab, h, hr, bbh and so.
        writer.WriteLine("*Pitching                  Inn Hit          HR  BB  SO ERA T   W  L  S Gam  St  *  AB Hit HR  BB  SO")

        '*********************************************************************
        Dim rot As Integer = 11
        ' rot is one past the last slot printed in the pitching section. With 11 or more pitchers,
        ' slots 1 to 10 appear here; with y below 11, rot becomes y, so slots 1 to y - 1 appear
        ' here and slot y goes to the reserves loop. pitchercount keeps y for that loop.
        Dim pitchercount As Integer = y
        If y < 11 Then
            rot = y
        End If
        If y < rot Then
            rot = y
        End If
        ' Each slot value is looked up across all y rows, so pitchers print in slot order whatever
        ' their row order.
        For c = 1 To rot - 1
            For i = 0 To y - 1

                If pdat.Tables("pitching").Rows(i).Item("slot") = c Then
                    af = pdat.Tables("pitching").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    ' Pitcher rows start with the same two-digit age as hitters and a fixed
                    ' position code 01.
                    writer.Write(ae & "    01 ")

                    ' Pitchers get the same 18-character "last, first" name field as hitters,
                    ' padded or cut.
                    at = pdat.Tables("pitching").Rows(i).Item("last") & ", " & pdat.Tables("pitching").Rows(i).Item("first")

                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)
                    '*******************************************************
                    ah = pdat.Tables("pitching").Rows(i).Item("ip")
                    ' Innings, hits allowed, walks and strikeouts use the three-character rule. ah
                    ' is an Integer, so a fractional value in ip is rounded to a whole number on
                    ' assignment, to even on an exact half.
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")
                    '''''''''''''''''''''

                    af = pdat.Tables("pitching").Rows(i).Item("ha")
                    ae = af
                    If af < 100 And af > 9 Then
                        ae = " " & af
                    End If
                    If af < 10 Then
                        ae = "  " & af
                    End If
                    ' Ten spaces follow the hits allowed, the blank span the header leaves between
                    ' Hit and HR.
                    writer.Write(ae & "          ")

                    'normally homerun hit against would be written here but we skip over it 
                    'becasue hr hit are not there

                    ab = pdat.Tables("pitching").Rows(i).Item("hra")
                    ' Home runs allowed get a two-character field, with a space before 0 to 9 and
                    ' nothing before larger counts.
                    aa = ab
                    If ab < 10 Then
                        aa = " " & ab
                    End If
                    writer.Write(aa & " ")

                    '''''''''''''''''''''
                    e = pdat.Tables("pitching").Rows(i).Item("bb")
                    d = e
                    If e < 100 And e > 9 Then
                        d = " " & e
                    End If
                    If e < 10 Then
                        d = "  " & e
                    End If
                    writer.Write(d & " ")
                    '''''''''''''''''''''''''''

                    '''''''''''''''''''''''''''
                    ah = pdat.Tables("pitching").Rows(i).Item("k")
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")

                    '''''''''''''''''''''''''''
                    n = pdat.Tables("pitching").Rows(i).Item("era")
                    ' ERA is printed as digits with no decimal point: it is multiplied by 100,
                    ' floored and capped at 999, then 10 to 99 gain a leading 0 and 0 becomes
                    ' "000". So 3.456 gives "345", 0.75 gives "075", 12.50 gives "999", and 0.05
                    ' gives "5".
                    n = n * 100
                    n = Decimal.Floor(n)
                    If n > 999 Then
                        n = 999
                    End If
                    m = n

                    If n < 100 And n > 9 Then
                        m = "0" & n
                    End If
                    If n = 0 Then
                        m = "000"
                    End If

                    writer.Write(m & " ")

                    '''''''''''''''''''''''''''''
                    bb = pdat.Tables("pitching").Rows(i).Item("throws")
                    bb.ToUpper()
                    ' The throwing hand prints in capitals when it matches the batting hand and in
                    ' lower case when it differs. Throws R and bats L prints "r", throws R and
                    ' bats R prints "R", and a "B" batter never matches, so he prints lower case.
                    am = pdat.Tables("pitching").Rows(i).Item("bat")
                    If bb <> am Then
                        If bb = "L" Then
                            bb = "l"
                        End If
                        If bb = "R" Then
                            bb = "r"
                        End If
                    End If

                    writer.Write(bb & "  ")

                    '''''''''''''''''''''''''''''''
                    bd = pdat.Tables("pitching").Rows(i).Item("w")
                    ' Wins, losses, saves, games and starts use a two-character field with a space
                    ' before 0 to 9. Wins and losses are followed by one space, saves and games by
                    ' two, and starts by four.
                    bc = bd
                    If bd < 10 Then
                        bc = " " & bd
                    End If
                    writer.Write(bc & " ")
                    '''''''''''''''''''''''''''''''''
                    an = pdat.Tables("pitching").Rows(i).Item("l")
                    ao = an
                    If an < 10 Then
                        ao = " " & an
                    End If
                    writer.Write(ao & " ")
                    '''''''''''''''''''''''''''''''''
                    aw = pdat.Tables("pitching").Rows(i).Item("sv")
                    av = aw
                    If aw < 10 Then
                        av = " " & aw
                    End If
                    writer.Write(av & "  ")
                    '''''''''''''''''''''''''''''''''
                    q = pdat.Tables("pitching").Rows(i).Item("g")
                    s = q
                    If q < 10 Then
                        s = " " & q
                    End If
                    writer.Write(s & "  ")
                    '''''''''''''''''''''''
                    t = pdat.Tables("pitching").Rows(i).Item("gs")
                    u = t
                    If t < 10 Then
                        u = " " & t
                    End If
                    writer.Write(u & "    ")
                    '''''''''''''''''''''''''''''''''
                    b = pdat.Tables("pitching").Rows(i).Item("ab")
                    ' The columns under the * header start here and use the same three-character
                    ' rule as the hitter rows, except hr, which gets two characters.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")
                    '''''''''''''''''''''''''''''''''

                    z = pdat.Tables("pitching").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")
                    '''''''''''''''''''''

                    ad = pdat.Tables("pitching").Rows(i).Item("hr")
                    ac = ad
                    If ad < 10 Then
                        ac = " " & ad
                    End If
                    writer.Write(ac & " ")

                    '''''''''''''''''''''

                    g = pdat.Tables("pitching").Rows(i).Item("bbh")
                    f = g
                    If g < 100 And g > 9 Then
                        f = " " & g
                    End If
                    If g < 10 Then
                        f = "  " & g
                    End If
                    writer.Write(f & " ")

                    '''''''''''''''''''''''''''''''''
                    ba = pdat.Tables("pitching").Rows(i).Item("so")
                    az = ba
                    If ba < 100 And ba > 9 Then
                        az = " " & ba
                    End If
                    If ba < 10 Then
                        az = "  " & ba
                    End If
                    writer.Write(az & " ")

                    writer.WriteLine()


                End If
            Next i
        Next c


        ' The bench header starts a new section whose rows use the lineup row layout.
        writer.WriteLine("*Bench                      AB Hit  2B  3B  HR  BB  SO RBI B DEF SB CS Gam Gam-P Gam-P Gam-P Gam-P")
        Dim benchsize As Integer
        ' benchsize sets how many bord values from 50 the bench loop tries. With rot 11, a DH club
        ' gets 25 - (11 + 10 - 1) = 5 and a nine-hitter club gets 25 - (11 + 9 - 1) = 6; a staff
        ' of eight with a DH gives 25 - (8 + 10 - 1) = 8.
        benchsize = 25 - (rot + maxpos - 1)

        '*********************************************************************
        For c = 50 To 50 + (benchsize - 1)
            ' Bench rows are the hitters with bord 50 to 50 + benchsize - 1, printed in bord
            ' order, so a bench of five tries 50 to 54.
            For i = 0 To x - 1
                If bdat.Tables("hitting").Rows(i).Item("bord") = c Then 'this take cares of batting order

                    af = bdat.Tables("hitting").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    writer.Write(ae)

                    writer.Write("    ")

                    ' Bench rows take their position from p1, the position also printed first in
                    ' the games-at-position list, rather than from start. Values outside 2 to 10
                    ' set nothing, and teampos keeps the previous row's code.
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 2 Then
                        teampos = "02"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 3 Then
                        teampos = "03"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 4 Then
                        teampos = "04"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 5 Then
                        teampos = "05"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 6 Then
                        teampos = "06"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 7 Then
                        teampos = "07"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 8 Then
                        teampos = "08"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 9 Then
                        teampos = "09"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 10 Then
                        teampos = "10"
                    End If

                    writer.Write(teampos & " ")

                    '*********************************************************************
                    at = bdat.Tables("hitting").Rows(i).Item("last") & ", " & bdat.Tables("hitting").Rows(i).Item("first")

                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)

                    '***************************************************
                    b = bdat.Tables("hitting").Rows(i).Item("ab")
                    ' The rest of the bench row repeats the lineup row's fields and widths, so
                    ' both sections read under the same column header.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")


                    z = bdat.Tables("hitting").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")

                    k = bdat.Tables("hitting").Rows(i).Item("db")
                    j = k
                    If k < 100 And k > 9 Then
                        j = " " & k
                    End If
                    If k < 10 Then
                        j = "  " & k
                    End If
                    writer.Write(j & " ")

                    au = bdat.Tables("hitting").Rows(i).Item("tp")
                    av = au
                    If au < 100 And au > 9 Then
                        av = " " & au
                    End If
                    If au < 10 Then
                        av = "  " & au
                    End If
                    writer.Write(av & " ")

                    '****************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("hr")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ad = bdat.Tables("hitting").Rows(i).Item("bb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' As in the lineup, hbpc follows the walks with no space.
                    writer.Write(ac & bdat.Tables("hitting").Rows(i).Item("hbpc"))
                    '''''''''''''''''''

                    ad = bdat.Tables("hitting").Rows(i).Item("so")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '*************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("rbi")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    writer.Write(bdat.Tables("hitting").Rows(i).Item("bat") & " ")
                    ' def and the stolen-base field meet with no separator here too.
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("def"))


                    '********************************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("sb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac)

                    ad = bdat.Tables("hitting").Rows(i).Item("cs")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '************************
                    ad = bdat.Tables("hitting").Rows(i).Item("g")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    ''''''''''''''''''''''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("p1g")
                    ' Position pairs use the same zero-padded games and "D" for 10, so 45 games at
                    ' first base read "045-3".
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = "0" & ad
                    End If
                    If ad < 10 Then
                        ac = "00" & ad
                    End If
                    writer.Write(ac & "-")

                    ad = bdat.Tables("hitting").Rows(i).Item("p1")
                    ac = ad
                    If ad = 10 Then
                        ac = "D"
                    End If
                    writer.Write(ac & " ")

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p2g") > 0 Then
                        ' Extra pairs print only when games are above zero, as in the lineup.
                        ad = bdat.Tables("hitting").Rows(i).Item("p2g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p2")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p3g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p3g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p3")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p4g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p4g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p4")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''
                    If bdat.Tables("hitting").Rows(i).Item("p5g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p5g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p5")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p6g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p6g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p6")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p7g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p7g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p7")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p8g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p8g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p8")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p9g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p9g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p9")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''''''''''''''''''''''''''''''''


                    writer.WriteLine()
                End If
            Next i
        Next c


        ' The reserves marker is a line of its own. Below it come the hitters left after the bench
        ' and then the pitchers from slot rot onward, each in their usual row layout.
        writer.WriteLine("### Reserves")






        benchsize = 25 - (rot + maxpos - 1)
        Dim reservesize As Integer
        ' reservesize is the number of hitters left after the lineup and bench, so 30 hitters with
        ' a DH and a bench of five give 30 - 5 - 9 = 16.
        reservesize = x - benchsize - (maxpos - 1)
        Dim hrd As Integer
        ' When the bench loop ends, c is one past its last value, 50 + benchsize, so the reserves
        ' start at the next bord: 55 for a bench of five. The loop runs to hrd + reservesize
        ' inclusive, which is 55 to 71 in the example above.
        hrd = c
        For c = hrd To hrd + reservesize
            For i = 0 To x - 1
                If bdat.Tables("hitting").Rows(i).Item("bord") = c Then 'this take cares of batting order

                    af = bdat.Tables("hitting").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    writer.Write(ae)

                    writer.Write("    ")

                    ' Reserve rows also take their position from p1, and a value outside 2 to 10
                    ' keeps the previous row's code.
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 2 Then
                        teampos = "02"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 3 Then
                        teampos = "03"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 4 Then
                        teampos = "04"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 5 Then
                        teampos = "05"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 6 Then
                        teampos = "06"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 7 Then
                        teampos = "07"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 8 Then
                        teampos = "08"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 9 Then
                        teampos = "09"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 10 Then
                        teampos = "10"
                    End If

                    writer.Write(teampos & " ")

                    '*********************************************************************
                    at = bdat.Tables("hitting").Rows(i).Item("last") & ", " & bdat.Tables("hitting").Rows(i).Item("first")

                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)

                    '***************************************************
                    b = bdat.Tables("hitting").Rows(i).Item("ab")
                    ' Counts use the three-character rule, as in the lineup and bench.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")


                    z = bdat.Tables("hitting").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")

                    k = bdat.Tables("hitting").Rows(i).Item("db")
                    j = k
                    If k < 100 And k > 9 Then
                        j = " " & k
                    End If
                    If k < 10 Then
                        j = "  " & k
                    End If
                    writer.Write(j & " ")

                    au = bdat.Tables("hitting").Rows(i).Item("tp")
                    av = au
                    If au < 100 And au > 9 Then
                        av = " " & au
                    End If
                    If au < 10 Then
                        av = "  " & au
                    End If
                    writer.Write(av & " ")

                    '****************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("hr")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ad = bdat.Tables("hitting").Rows(i).Item("bb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' hbpc follows the walks with no space here as well.
                    writer.Write(ac & bdat.Tables("hitting").Rows(i).Item("hbpc"))
                    '''''''''''''''''''

                    ad = bdat.Tables("hitting").Rows(i).Item("so")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '*************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("rbi")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    writer.Write(bdat.Tables("hitting").Rows(i).Item("bat") & " ")
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("def"))


                    '********************************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("sb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac)

                    ad = bdat.Tables("hitting").Rows(i).Item("cs")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '************************
                    ad = bdat.Tables("hitting").Rows(i).Item("g")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    ''''''''''''''''''''''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("p1g")
                    ' Position pairs are zero-padded games, a hyphen and the position, with "D"
                    ' for 10, as in the other sections.
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = "0" & ad
                    End If
                    If ad < 10 Then
                        ac = "00" & ad
                    End If
                    writer.Write(ac & "-")

                    ad = bdat.Tables("hitting").Rows(i).Item("p1")
                    ac = ad
                    If ad = 10 Then
                        ac = "D"
                    End If
                    writer.Write(ac & " ")

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p2g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p2g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p2")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p3g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p3g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p3")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p4g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p4g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p4")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''
                    If bdat.Tables("hitting").Rows(i).Item("p5g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p5g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p5")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p6g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p6g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p6")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p7g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p7g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p7")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p8g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p8g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p8")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p9g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p9g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p9")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''''''''''''''''''''''''''''''''


                    writer.WriteLine()
                End If
            Next i
        Next c

        'write the rest starters
        For c = rot To pitchercount
            ' The pitchers left after the pitching section print here, slots rot to pitchercount
            ' inclusive: with 14 pitchers that is slots 11 to 14, and with 9 pitchers rot is 9, so
            ' only slot 9. The rows scanned run to pitchercount - 1, which is y - 1.
            For i = 0 To pitchercount - 1
                If pdat.Tables("pitching").Rows(i).Item("slot") = c Then
                    af = pdat.Tables("pitching").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    ' Reserve pitchers keep the pitcher layout: two-digit age, four spaces and
                    ' position 01.
                    writer.Write(ae & "    01 ")

                    at = pdat.Tables("pitching").Rows(i).Item("last") & ", " & pdat.Tables("pitching").Rows(i).Item("first")

                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)
                    '*******************************************************
                    ah = pdat.Tables("pitching").Rows(i).Item("ip")
                    ' The stat fields repeat the pitching section's widths, including the ten
                    ' spaces after hits allowed.
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")
                    '''''''''''''''''''''

                    af = pdat.Tables("pitching").Rows(i).Item("ha")
                    ae = af
                    If af < 100 And af > 9 Then
                        ae = " " & af
                    End If
                    If af < 10 Then
                        ae = "  " & af
                    End If
                    writer.Write(ae & "          ")

                    'normally homerun hit against would be written here but we skip over it 
                    'becasue hr hit are not there

                    ab = pdat.Tables("pitching").Rows(i).Item("hra")
                    aa = ab
                    If ab < 10 Then
                        aa = " " & ab
                    End If
                    writer.Write(aa & " ")

                    '''''''''''''''''''''
                    e = pdat.Tables("pitching").Rows(i).Item("bb")
                    d = e
                    If e < 100 And e > 9 Then
                        d = " " & e
                    End If
                    If e < 10 Then
                        d = "  " & e
                    End If
                    writer.Write(d & " ")
                    '''''''''''''''''''''''''''

                    '''''''''''''''''''''''''''
                    ah = pdat.Tables("pitching").Rows(i).Item("k")
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")

                    '''''''''''''''''''''''''''
                    n = pdat.Tables("pitching").Rows(i).Item("era")
                    ' This is the same ERA conversion as above: 4.125 gives 412, and anything from
                    ' 10.00 up prints 999.
                    n = n * 100
                    n = Decimal.Floor(n)
                    If n > 999 Then
                        n = 999
                    End If
                    m = n

                    If n < 100 And n > 9 Then
                        m = "0" & n
                    End If
                    If n = 0 Then
                        m = "000"
                    End If

                    writer.Write(m & " ")

                    '''''''''''''''''''''''''''''
                    bb = pdat.Tables("pitching").Rows(i).Item("throws")
                    bb.ToUpper()
                    am = pdat.Tables("pitching").Rows(i).Item("bat")
                    ' The same hand rule applies: matching sides print the capital letter, and
                    ' differing sides the lower-case one.
                    If bb <> am Then
                        If bb = "L" Then
                            bb = "l"
                        End If
                        If bb = "R" Then
                            bb = "r"
                        End If
                    End If

                    writer.Write(bb & "  ")

                    '''''''''''''''''''''''''''''''
                    bd = pdat.Tables("pitching").Rows(i).Item("w")
                    bc = bd
                    If bd < 10 Then
                        bc = " " & bd
                    End If
                    writer.Write(bc & " ")
                    '''''''''''''''''''''''''''''''''
                    an = pdat.Tables("pitching").Rows(i).Item("l")
                    ao = an
                    If an < 10 Then
                        ao = " " & an
                    End If
                    writer.Write(ao & " ")
                    '''''''''''''''''''''''''''''''''
                    aw = pdat.Tables("pitching").Rows(i).Item("sv")
                    av = aw
                    If aw < 10 Then
                        av = " " & aw
                    End If
                    writer.Write(av & "  ")
                    '''''''''''''''''''''''''''''''''
                    q = pdat.Tables("pitching").Rows(i).Item("g")
                    s = q
                    If q < 10 Then
                        s = " " & q
                    End If
                    writer.Write(s & "  ")
                    '''''''''''''''''''''''
                    t = pdat.Tables("pitching").Rows(i).Item("gs")
                    u = t
                    If t < 10 Then
                        u = " " & t
                    End If
                    writer.Write(u & "    ")
                    '''''''''''''''''''''''''''''''''
                    b = pdat.Tables("pitching").Rows(i).Item("ab")
                    ' The batting columns after * again use the three-character rule, with two
                    ' characters for hr.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")
                    '''''''''''''''''''''''''''''''''

                    z = pdat.Tables("pitching").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")
                    '''''''''''''''''''''

                    ad = pdat.Tables("pitching").Rows(i).Item("hr")
                    ac = ad
                    If ad < 10 Then
                        ac = " " & ad
                    End If
                    writer.Write(ac & " ")

                    '''''''''''''''''''''

                    g = pdat.Tables("pitching").Rows(i).Item("bbh")
                    f = g
                    If g < 100 And g > 9 Then
                        f = " " & g
                    End If
                    If g < 10 Then
                        f = "  " & g
                    End If
                    writer.Write(f & " ")

                    '''''''''''''''''''''''''''''''''
                    ba = pdat.Tables("pitching").Rows(i).Item("so")
                    az = ba
                    If ba < 100 And ba > 9 Then
                        az = " " & ba
                    End If
                    If ba < 10 Then
                        az = "  " & ba
                    End If
                    writer.Write(az & " ")

                    writer.WriteLine()


                End If
            Next i

        Next c

        ' Close flushes the buffered text to the file; until this call, part of the output may be
        ' held only in memory.
        writer.Close()


    End Sub
    '******************************************************************************************************
    '******************************************************************************************************
    Sub outfilerall(ByVal pdat As DataSet, ByVal bdat As DataSet, ByVal y As Integer, ByVal x As Integer, ByVal maxpos As Integer, ByVal tdat As DataSet)

        ' Writes the "-E.dat" file with the same header, row layouts and lineup section as
        ' outfiler. It puts every pitcher in the pitching section and tries a bord for every
        ' hitter in the bench section, with no reserves section and no 25-based bench size.
        Dim a As String
        Dim b As Integer
        Dim c As Integer
        Dim d As String
        Dim e As Integer
        Dim f As String
        Dim g As Integer
        Dim i As Integer
        Dim j As String
        Dim k As Integer
        Dim m As String
        Dim n As String
        Dim q As Integer
        Dim writer As StreamWriter
        Dim file As String
        Dim s As String
        Dim t As Integer
        Dim u As String
        Dim w As String
        Dim z As Integer
        Dim aa As String
        Dim ab As Integer
        Dim ac As String
        Dim teampos As String
        Dim ad As Integer
        Dim ae As String
        Dim af As Integer
        Dim ag As String
        Dim ah As Integer
        Dim ai As String
        Dim am As String
        Dim an As Integer
        Dim ao As String
        Dim at As String
        Dim au As Integer
        Dim av As String
        Dim aw As Integer
        Dim az As String
        Dim ba As Integer
        Dim bb As String
        Dim bc As String
        Dim bd As Integer
        Dim year As Integer
        Dim lid As String
        Dim teamid As String
        teampos = Nothing
        ai = Nothing
        Dim divid As String
        lid = tdat.Tables("team").Rows(0).Item("lgID")
        year = tdat.Tables("team").Rows(0).Item("yearID")
        teamid = tdat.Tables("team").Rows(0).Item("teamID")

        If IsDBNull(tdat.Tables("team").Rows(0).Item("divID")) Then
            divid = " "
        Else
            divid = tdat.Tables("team").Rows(0).Item("divID")
        End If


        Dim tname As String
        tname = tdat.Tables("team").Rows(0).Item("name")

        Select Case lid
            Case "AL", "AA"
                ai = "A"
            Case "NL", "NA"
                ai = "N"
            Case "FL"
                ai = "F"
            Case "PL"
                ai = "P"
            Case "UA"
                ai = "U"
        End Select


        Do While Len(tname) < 12
            tname = tname + " "
        Loop


        If Len(tname) > 12 Then
            tname = Left(tname, 12)
        End If
        ' Only the suffix differs from outfiler's name, "-E.dat" against "-25.dat", so both files
        ' for one club can sit together in outpath.
        file = outpath & "\" & year & ai & teamid & "-E.dat"
        writer = New StreamWriter(file)


        ' This is the same header as outfiler's: "*", the league letter, seven spaces, the
        ' division character or a space, the year, a space and the 12-character name, joined with
        ' the column titles on one line.
        writer.Write("*" & ai & "       " & divid & year & " " & tname)

        '******************************************************************************************************
        writer.WriteLine(" AB Hit  2B  3B  HR  BB  SO RBI B DEF SB CS Gam Gam-P Gam-P Gam-P Gam-P")
        ' The lineup covers bord 1 to maxpos - 1, as in outfiler.
        For c = 1 To maxpos - 1

            '*********************************************************************
            For i = 0 To x - 1
                If bdat.Tables("hitting").Rows(i).Item("bord") = c Then 'this take cares of batting order

                    af = bdat.Tables("hitting").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    writer.Write(ae)

                    writer.Write("    ")

                    ' Lineup positions come from start and are written 02 to 10; another value
                    ' keeps the previous row's code.
                    If bdat.Tables("hitting").Rows(i).Item("start") = 2 Then
                        teampos = "02"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 3 Then
                        teampos = "03"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 4 Then
                        teampos = "04"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 5 Then
                        teampos = "05"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 6 Then
                        teampos = "06"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 7 Then
                        teampos = "07"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 8 Then
                        teampos = "08"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 9 Then
                        teampos = "09"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("start") = 10 Then
                        teampos = "10"
                    End If

                    writer.Write(teampos & " ")

                    '*********************************************************************
                    at = bdat.Tables("hitting").Rows(i).Item("last") & ", " & bdat.Tables("hitting").Rows(i).Item("first")

                    ' Names are "last, first" fitted to exactly 18 characters.
                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)

                    '***************************************************
                    b = bdat.Tables("hitting").Rows(i).Item("ab")
                    ' Counts are right-aligned in three characters, and 100 or more prints
                    ' unpadded.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")


                    z = bdat.Tables("hitting").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")

                    k = bdat.Tables("hitting").Rows(i).Item("db")
                    j = k
                    If k < 100 And k > 9 Then
                        j = " " & k
                    End If
                    If k < 10 Then
                        j = "  " & k
                    End If
                    writer.Write(j & " ")

                    au = bdat.Tables("hitting").Rows(i).Item("tp")
                    av = au
                    If au < 100 And au > 9 Then
                        av = " " & au
                    End If
                    If au < 10 Then
                        av = "  " & au
                    End If
                    writer.Write(av & " ")

                    '****************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("hr")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ad = bdat.Tables("hitting").Rows(i).Item("bb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' hbpc is written right after the walks, with no space.
                    writer.Write(ac & bdat.Tables("hitting").Rows(i).Item("hbpc"))
                    '''''''''''''''''''

                    ad = bdat.Tables("hitting").Rows(i).Item("so")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '*************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("rbi")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ' Bats is written with a space, then def, then the stolen-base field with no
                    ' separator.
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("bat") & " ")
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("def"))



                    '********************************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("sb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac)

                    ad = bdat.Tables("hitting").Rows(i).Item("cs")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '************************
                    ad = bdat.Tables("hitting").Rows(i).Item("g")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    ''''''''''''''''''''''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("p1g")
                    ' Games at a position are zero-padded to three digits, then come a hyphen and
                    ' the position, with "D" for 10.
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = "0" & ad
                    End If
                    If ad < 10 Then
                        ac = "00" & ad
                    End If
                    writer.Write(ac & "-")

                    ad = bdat.Tables("hitting").Rows(i).Item("p1")
                    ac = ad
                    If ad = 10 Then
                        ac = "D"
                    End If
                    writer.Write(ac & " ")

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p2g") > 0 Then
                        ' Further pairs appear only for positions with games above zero.
                        ad = bdat.Tables("hitting").Rows(i).Item("p2g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p2")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p3g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p3g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p3")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p4g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p4g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p4")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''
                    If bdat.Tables("hitting").Rows(i).Item("p5g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p5g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p5")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p6g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p6g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p6")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p7g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p7g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p7")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p8g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p8g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p8")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p9g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p9g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p9")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''''''''''''''''''''''''''''''''


                    writer.WriteLine()
                End If
            Next i
            '*********************************************************************

        Next c


        ' The nine-hitter placeholder line takes the ninth lineup slot, with age 00 and position
        ' 01, as in outfiler.
        If maxpos = 9 Then
            writer.WriteLine("00    01")        'in case only 9 position players found
        End If

        ' The pitching header is identical to outfiler's, including the * columns for the pitching
        ' row's batting counts.
        writer.WriteLine("*Pitching                  Inn Hit          HR  BB  SO ERA T   W  L  S Gam  St  *  AB Hit HR  BB  SO")

        '*********************************************************************

        For c = 1 To y
            ' Every slot from 1 to y is tried, so with slots numbered 1 to y each pitcher prints
            ' once in slot order, and unlike outfiler no pitcher is held back for a later section.
            For i = 0 To y - 1

                If pdat.Tables("pitching").Rows(i).Item("slot") = c Then
                    af = pdat.Tables("pitching").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    ' Each pitcher row opens with a two-digit age, four spaces and position 01.
                    writer.Write(ae & "    01 ")

                    at = pdat.Tables("pitching").Rows(i).Item("last") & ", " & pdat.Tables("pitching").Rows(i).Item("first")

                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)
                    '*******************************************************
                    ah = pdat.Tables("pitching").Rows(i).Item("ip")
                    ' Innings, hits allowed, walks and strikeouts get three-character counts, and
                    ' ip is rounded to a whole number on assignment to the Integer.
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")
                    '''''''''''''''''''''

                    af = pdat.Tables("pitching").Rows(i).Item("ha")
                    ae = af
                    If af < 100 And af > 9 Then
                        ae = " " & af
                    End If
                    If af < 10 Then
                        ae = "  " & af
                    End If
                    ' Ten spaces follow the hits allowed, then the two-character home runs
                    ' allowed.
                    writer.Write(ae & "          ")

                    'normally homerun hit against would be written here but we skip over it 
                    'becasue hr hit are not there

                    ab = pdat.Tables("pitching").Rows(i).Item("hra")
                    aa = ab
                    If ab < 10 Then
                        aa = " " & ab
                    End If
                    writer.Write(aa & " ")

                    '''''''''''''''''''''
                    e = pdat.Tables("pitching").Rows(i).Item("bb")
                    d = e
                    If e < 100 And e > 9 Then
                        d = " " & e
                    End If
                    If e < 10 Then
                        d = "  " & e
                    End If
                    writer.Write(d & " ")
                    '''''''''''''''''''''''''''

                    '''''''''''''''''''''''''''
                    ah = pdat.Tables("pitching").Rows(i).Item("k")
                    ag = ah
                    If ah < 100 And ah > 9 Then
                        ag = " " & ah
                    End If
                    If ah < 10 Then
                        ag = "  " & ah
                    End If
                    writer.Write(ag & " ")

                    '''''''''''''''''''''''''''
                    n = pdat.Tables("pitching").Rows(i).Item("era")
                    ' ERA is multiplied by 100, floored and capped at 999, with 10 to 99
                    ' zero-padded and 0 written as "000", so 2.5 gives "250".
                    n = n * 100
                    n = Decimal.Floor(n)
                    If n > 999 Then
                        n = 999
                    End If
                    m = n

                    If n < 100 And n > 9 Then
                        m = "0" & n
                    End If
                    If n = 0 Then
                        m = "000"
                    End If

                    writer.Write(m & " ")

                    '''''''''''''''''''''''''''''
                    bb = pdat.Tables("pitching").Rows(i).Item("throws")
                    bb.ToUpper()
                    am = pdat.Tables("pitching").Rows(i).Item("bat")
                    ' The hand letter is a capital when the throwing and batting sides match and
                    ' lower case when they differ.
                    If bb <> am Then
                        If bb = "L" Then
                            bb = "l"
                        End If
                        If bb = "R" Then
                            bb = "r"
                        End If
                    End If

                    writer.Write(bb & "  ")

                    '''''''''''''''''''''''''''''''
                    bd = pdat.Tables("pitching").Rows(i).Item("w")
                    ' Wins, losses, saves, games and starts get two-character fields, with single
                    ' digits led by a space.
                    bc = bd
                    If bd < 10 Then
                        bc = " " & bd
                    End If
                    writer.Write(bc & " ")
                    '''''''''''''''''''''''''''''''''
                    an = pdat.Tables("pitching").Rows(i).Item("l")
                    ao = an
                    If an < 10 Then
                        ao = " " & an
                    End If
                    writer.Write(ao & " ")
                    '''''''''''''''''''''''''''''''''
                    aw = pdat.Tables("pitching").Rows(i).Item("sv")
                    av = aw
                    If aw < 10 Then
                        av = " " & aw
                    End If
                    writer.Write(av & "  ")
                    '''''''''''''''''''''''''''''''''
                    q = pdat.Tables("pitching").Rows(i).Item("g")
                    s = q
                    If q < 10 Then
                        s = " " & q
                    End If
                    writer.Write(s & "  ")
                    '''''''''''''''''''''''
                    t = pdat.Tables("pitching").Rows(i).Item("gs")
                    u = t
                    If t < 10 Then
                        u = " " & t
                    End If
                    writer.Write(u & "    ")
                    '''''''''''''''''''''''''''''''''
                    b = pdat.Tables("pitching").Rows(i).Item("ab")
                    ' The batting columns after * print ab, h, hr, bbh and so from the pitching
                    ' row.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")
                    '''''''''''''''''''''''''''''''''

                    z = pdat.Tables("pitching").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")
                    '''''''''''''''''''''

                    ad = pdat.Tables("pitching").Rows(i).Item("hr")
                    ac = ad
                    If ad < 10 Then
                        ac = " " & ad
                    End If
                    writer.Write(ac & " ")

                    '''''''''''''''''''''

                    g = pdat.Tables("pitching").Rows(i).Item("bbh")
                    f = g
                    If g < 100 And g > 9 Then
                        f = " " & g
                    End If
                    If g < 10 Then
                        f = "  " & g
                    End If
                    writer.Write(f & " ")

                    '''''''''''''''''''''''''''''''''
                    ba = pdat.Tables("pitching").Rows(i).Item("so")
                    az = ba
                    If ba < 100 And ba > 9 Then
                        az = " " & ba
                    End If
                    If ba < 10 Then
                        az = "  " & ba
                    End If
                    writer.Write(az & " ")

                    writer.WriteLine()


                End If
            Next i
        Next c


        ' The bench header is identical to outfiler's.
        writer.WriteLine("*Bench                      AB Hit  2B  3B  HR  BB  SO RBI B DEF SB CS Gam Gam-P Gam-P Gam-P Gam-P")


        For c = 50 To 50 + x - 1
            ' bord 50 to 50 + x - 1 is tried, one value per hitter row, so hitters with bord in
            ' that range print here in bord order regardless of the bench size outfiler would use.
            For i = 0 To x - 1
                If bdat.Tables("hitting").Rows(i).Item("bord") = c Then 'this take cares of batting order

                    af = bdat.Tables("hitting").Rows(i).Item("age")
                    ae = af
                    If af < 10 Then
                        ae = "0" & af
                    End If
                    writer.Write(ae)

                    writer.Write("    ")

                    ' Bench rows take their position from p1.
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 2 Then
                        teampos = "02"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 3 Then
                        teampos = "03"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 4 Then
                        teampos = "04"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 5 Then
                        teampos = "05"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 6 Then
                        teampos = "06"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 7 Then
                        teampos = "07"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 8 Then
                        teampos = "08"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 9 Then
                        teampos = "09"
                    End If
                    If bdat.Tables("hitting").Rows(i).Item("p1") = 10 Then
                        teampos = "10"
                    End If

                    writer.Write(teampos & " ")

                    '*********************************************************************
                    at = bdat.Tables("hitting").Rows(i).Item("last") & ", " & bdat.Tables("hitting").Rows(i).Item("first")

                    ' Bench rows use the same 18-character name field.
                    Do While Len(at) < 18
                        at = at & " "
                    Loop
                    If Len(at) > 18 Then
                        at = Left(at, 18)
                    End If
                    writer.Write(at)

                    '***************************************************
                    b = bdat.Tables("hitting").Rows(i).Item("ab")
                    ' Bench rows use the same three-character counts as the lineup.
                    a = b
                    If b < 100 And b > 9 Then
                        a = " " & b
                    End If
                    If b < 10 Then
                        a = "  " & b
                    End If
                    writer.Write(a & " ")


                    z = bdat.Tables("hitting").Rows(i).Item("h")
                    w = z
                    If z < 100 And z > 9 Then
                        w = " " & z
                    End If
                    If z < 10 Then
                        w = "  " & z
                    End If
                    writer.Write(w & " ")

                    k = bdat.Tables("hitting").Rows(i).Item("db")
                    j = k
                    If k < 100 And k > 9 Then
                        j = " " & k
                    End If
                    If k < 10 Then
                        j = "  " & k
                    End If
                    writer.Write(j & " ")

                    au = bdat.Tables("hitting").Rows(i).Item("tp")
                    av = au
                    If au < 100 And au > 9 Then
                        av = " " & au
                    End If
                    If au < 10 Then
                        av = "  " & au
                    End If
                    writer.Write(av & " ")

                    '****************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("hr")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")


                    ad = bdat.Tables("hitting").Rows(i).Item("bb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    ' hbpc again follows the walks directly.
                    writer.Write(ac & bdat.Tables("hitting").Rows(i).Item("hbpc"))
                    '''''''''''''''''''

                    ad = bdat.Tables("hitting").Rows(i).Item("so")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '*************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("rbi")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    writer.Write(bdat.Tables("hitting").Rows(i).Item("bat") & " ")
                    ' def and the stolen-base field meet without a separator.
                    writer.Write(bdat.Tables("hitting").Rows(i).Item("def"))


                    '********************************************************************
                    ad = bdat.Tables("hitting").Rows(i).Item("sb")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac)

                    ad = bdat.Tables("hitting").Rows(i).Item("cs")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    '************************
                    ad = bdat.Tables("hitting").Rows(i).Item("g")
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = " " & ad
                    End If
                    If ad < 10 Then
                        ac = "  " & ad
                    End If
                    writer.Write(ac & " ")

                    ''''''''''''''''''''''''''''''''''''''


                    ad = bdat.Tables("hitting").Rows(i).Item("p1g")
                    ' Position pairs are zero-padded, with "D" for 10, so 8 games in center field
                    ' read "008-8".
                    ac = ad
                    If ad < 100 And ad > 9 Then
                        ac = "0" & ad
                    End If
                    If ad < 10 Then
                        ac = "00" & ad
                    End If
                    writer.Write(ac & "-")

                    ad = bdat.Tables("hitting").Rows(i).Item("p1")
                    ac = ad
                    If ad = 10 Then
                        ac = "D"
                    End If
                    writer.Write(ac & " ")

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p2g") > 0 Then
                        ' Extra pairs print only when games are above zero.
                        ad = bdat.Tables("hitting").Rows(i).Item("p2g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p2")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p3g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p3g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p3")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''
                    If bdat.Tables("hitting").Rows(i).Item("p4g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p4g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p4")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''
                    If bdat.Tables("hitting").Rows(i).Item("p5g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p5g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p5")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p6g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p6g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p6")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If

                    If bdat.Tables("hitting").Rows(i).Item("p7g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p7g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p7")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p8g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p8g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p8")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If


                    If bdat.Tables("hitting").Rows(i).Item("p9g") > 0 Then
                        ad = bdat.Tables("hitting").Rows(i).Item("p9g")
                        ac = ad
                        If ad < 100 And ad > 9 Then
                            ac = "0" & ad
                        End If
                        If ad < 10 Then
                            ac = "00" & ad
                        End If
                        writer.Write(ac & "-")

                        ad = bdat.Tables("hitting").Rows(i).Item("p9")
                        ac = ad
                        If ad = 10 Then
                            ac = "D"
                        End If
                        writer.Write(ac & " ")
                    End If
                    '''''''''''''''''''''''''''''''''''''''


                    writer.WriteLine()
                End If
            Next i
        Next c

        ' Close flushes the file; unlike outfiler, no reserves marker or second pitcher block
        ' follows.
        writer.Close()

    End Sub

End Module
