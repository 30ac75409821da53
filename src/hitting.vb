''' <summary>
''' Builds a per-player batting table, then works out each player's fielding positions, a starter
''' for each position and a batting order, all on rows of the "hitting" table inside the DataSet
''' passed to each method. createTHitter defines the columns. fillTHitter copies batting counts from
''' the "Hitters" table and zeroes the fielding and order columns. getfielding adds fielding totals
''' and records position slots with games, fixof splits a generic outfield slot into left, center
''' and right, and pozsort orders the slots by games; findstart then marks one starter per call and
''' bord computes rates and numbers the batting order. The methods share state only through columns:
''' lp is the next free slot, start marks a claimed starter and bord holds the order, so fillTHitter
''' must run before getfielding and fixof, and findstart before bord.
''' </summary>
Module hitting

    ''' <summary>
    ''' Table built by createTHitter; the other methods here never use this field and reach their
    ''' table through rawdat.Tables("hitting") by name.
    ''' </summary>
    Public THitter As DataTable


    ''' <summary>
    ''' Points THitter at a fresh, empty table named "hitting" with 53 typed columns; rows come
    ''' later from fillTHitter. Every other method looks columns up by these names, so renaming one
    ''' here breaks those lookups.
    ''' </summary>
    Public Sub createTHitter()

        THitter = New DataTable("hitting")


        ' pid is the player key; getfielding, fixof and bord match rows across tables by comparing
        ' it as text.
        Dim ncPID As DataColumn 'column 1
        ncPID = New DataColumn("pid")
        ncPID.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncPID)

        Dim ncfirst As DataColumn 'column 2 
        ncfirst = New DataColumn("first")
        ncfirst.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncfirst)

        Dim nclast As DataColumn ' column 3
        nclast = New DataColumn("last")
        nclast.DataType = Type.GetType("System.String")
        THitter.Columns.Add(nclast)

        Dim ncbat As DataColumn ' column 4
        ncbat = New DataColumn("bat")
        ncbat.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncbat)

        Dim ncthro As DataColumn ' column 5
        ncthro = New DataColumn("throws")
        ncthro.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncthro)

        Dim ncyearID As DataColumn ' column 6
        ncyearID = New DataColumn("yearID")
        ncyearID.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncyearID)

        Dim ncstint As DataColumn ' column 7
        ncstint = New DataColumn("stint")
        ncstint.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncstint)

        Dim ncteamID As DataColumn ' column 8
        ncteamID = New DataColumn("teamID")
        ncteamID.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncteamID)

        Dim nclgID As DataColumn ' column 9
        nclgID = New DataColumn("lgID")
        nclgID.DataType = Type.GetType("System.String")
        THitter.Columns.Add(nclgID)

        ' age is set to 0 by fillTHitter and no method here changes it.
        Dim ncage As DataColumn ' column 10
        ncage = New DataColumn("age")
        ncage.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncage)

        Dim ncg As DataColumn ' column 11
        ncg = New DataColumn("g")
        ncg.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncg)

        Dim ncab As DataColumn ' column 12
        ncab = New DataColumn("ab")
        ncab.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncab)

        Dim ncr As DataColumn ' column 13
        ncr = New DataColumn("r")
        ncr.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncr)

        Dim nch As DataColumn ' column 14
        nch = New DataColumn("h")
        nch.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nch)

        Dim ncdb As DataColumn ' column 15
        ncdb = New DataColumn("db")
        ncdb.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncdb)

        Dim nctp As DataColumn ' column 16
        nctp = New DataColumn("tp")
        nctp.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nctp)

        Dim nchr As DataColumn ' column 17
        nchr = New DataColumn("hr")
        nchr.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nchr)

        Dim ncrbi As DataColumn ' column 18
        ncrbi = New DataColumn("rbi")
        ncrbi.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncrbi)

        Dim ncsb As DataColumn ' column 19
        ncsb = New DataColumn("sb")
        ncsb.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncsb)

        Dim nccs As DataColumn ' column 20
        nccs = New DataColumn("cs")
        nccs.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nccs)

        Dim ncbb As DataColumn ' column 21
        ncbb = New DataColumn("bb")
        ncbb.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncbb)

        Dim ncso As DataColumn ' column 22
        ncso = New DataColumn("so")
        ncso.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncso)

        Dim ncibb As DataColumn ' column 23
        ncibb = New DataColumn("ibb")
        ncibb.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncibb)

        Dim nchbp As DataColumn ' column 24
        nchbp = New DataColumn("hbp")
        nchbp.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nchbp)

        ' p1 to p9 hold position codes (1 pitcher through 9 right field, 10 DH, 11 generic
        ' outfield, 0 empty) and each pNg holds the games at pN; getfielding, fixof and pozsort
        ' always move a code and its games together.
        Dim ncp1 As DataColumn ' column 25
        ncp1 = New DataColumn("p1")
        ncp1.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp1)

        Dim ncp1g As DataColumn ' column 26
        ncp1g = New DataColumn("p1g")
        ncp1g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp1g)

        Dim ncp2 As DataColumn ' column 27
        ncp2 = New DataColumn("p2")
        ncp2.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp2)

        Dim ncp2g As DataColumn ' column 28
        ncp2g = New DataColumn("p2g")
        ncp2g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp2g)

        Dim ncp3 As DataColumn ' column 29
        ncp3 = New DataColumn("p3")
        ncp3.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp3)

        Dim ncp3g As DataColumn ' column 30
        ncp3g = New DataColumn("p3g")
        ncp3g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp3g)

        Dim ncp4 As DataColumn ' column 31
        ncp4 = New DataColumn("p4")
        ncp4.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp4)

        Dim ncp4g As DataColumn ' column 32
        ncp4g = New DataColumn("p4g")
        ncp4g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp4g)

        Dim ncp5 As DataColumn ' column 33
        ncp5 = New DataColumn("p5")
        ncp5.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp5)

        Dim ncp5g As DataColumn ' column 34
        ncp5g = New DataColumn("p5g")
        ncp5g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp5g)

        Dim ncp6 As DataColumn ' column 35
        ncp6 = New DataColumn("p6")
        ncp6.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp6)

        Dim ncp6g As DataColumn ' column 36
        ncp6g = New DataColumn("p6g")
        ncp6g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp6g)

        ' p7g is added before p7, and likewise for 8 and 9, so column ordinals differ from the p1
        ' to p6 pattern; all code here addresses these columns by name.
        Dim ncp7g As DataColumn ' column 37
        ncp7g = New DataColumn("p7g")
        ncp7g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp7g)
        Dim ncp7 As DataColumn ' column 38
        ncp7 = New DataColumn("p7")
        ncp7.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp7)

        Dim ncp8g As DataColumn ' column 39
        ncp8g = New DataColumn("p8g")
        ncp8g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp8g)
        Dim ncp8 As DataColumn ' column 40
        ncp8 = New DataColumn("p8")
        ncp8.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp8)

        Dim ncp9g As DataColumn ' column 41
        ncp9g = New DataColumn("p9g")
        ncp9g.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp9g)
        Dim ncp9 As DataColumn ' column 42
        ncp9 = New DataColumn("p9")
        ncp9.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncp9)

        Dim nce As DataColumn ' column 43
        nce = New DataColumn("e")
        nce.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nce)

        Dim ncpo As DataColumn ' column 44
        ncpo = New DataColumn("po")
        ncpo.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncpo)

        Dim ncass As DataColumn ' column 45
        ncass = New DataColumn("ass")
        ncass.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncass)

        Dim ncdef As DataColumn  ' column 46
        ncdef = New DataColumn("def")
        ncdef.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncdef)

        ' lp counts the filled position slots and tells getfielding and fixof where the next slot
        ' goes.
        Dim nclp As DataColumn ' column 47
        nclp = New DataColumn("lp")
        nclp.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(nclp)

        ' start is a String column but holds a position number: fillTHitter stores 0 and findstart
        ' stores the position a player starts at, and tests such as start < 1 compare the text as
        ' a number.
        Dim ncstart As DataColumn ' column 48
        ncstart = New DataColumn("start")
        ncstart.DataType = Type.GetType("System.String")
        THitter.Columns.Add(ncstart)

        ' obp, ops and spd are computed only by bord and only for starters.
        Dim ncobp As DataColumn ' column 49
        ncobp = New DataColumn("obp")
        ncobp.DataType = Type.GetType("System.Decimal")
        THitter.Columns.Add(ncobp)

        Dim ncops As DataColumn ' column 50
        ncops = New DataColumn("ops")
        ncops.DataType = Type.GetType("System.Decimal")
        THitter.Columns.Add(ncops)

        Dim ncspd As DataColumn ' column 51
        ncspd = New DataColumn("spd")
        ncspd.DataType = Type.GetType("System.Decimal")
        THitter.Columns.Add(ncspd)

        ' bord is the batting order: 1 to 9 for starters, 50 upward for bench players, 0 for
        ' unassigned.
        Dim ncbord As DataColumn ' column 52
        ncbord = New DataColumn("bord")
        ncbord.DataType = Type.GetType("System.Int16")
        THitter.Columns.Add(ncbord)

        ' hbpc is the one-letter hit-by-pitch grade from fillTHitter, or a single space when no
        ' row has any hit-by-pitch.
        Dim nchbpc As DataColumn ' column 53
        nchbpc = New DataColumn("hbpc")
        nchbpc.DataType = Type.GetType("System.String")
        THitter.Columns.Add(nchbpc)

    End Sub


    ''' <summary>
    ''' Adds x rows and fills row i of "hitting" from row i of "Hitters" by ordinal, so the hitting
    ''' table must start empty, or Rows(i) would name an older row instead of the one just added. q
    ''' is the baseline hit-by-pitch rate the grades are scaled from.
    ''' </summary>
    Public Sub fillTHitter(ByVal x As Integer, ByVal rawdat As DataSet, ByVal q As Decimal)

        ' hbpc sums hbp over all rows; it only decides whether grading happens at all.
        Dim hbpc As Integer = 0
        Dim avg As Double
        Dim totpitch As Integer = 0
        ' owstat holds the grade written to each row; the ranges below cover every rate when q is
        ' positive, so each row gets a fresh letter.
        Dim owstat As String = Nothing

        For i = 0 To x - 1
            ' Rows.Add with no values appends a row whose columns are all DBNull; a column not
            ' assigned in this loop keeps that value.
            rawdat.Tables("hitting").Rows.Add()

            ' Source ordinals run pid 0, yearID 1, stint 2, teamID 3, lgID 4, g 5, ab 6, then h
            ' from 8 on through hbp at 18.
            rawdat.Tables("hitting").Rows(i).Item("pid") = rawdat.Tables("Hitters").Rows(i).Item(0)
            rawdat.Tables("hitting").Rows(i).Item("yearID") = rawdat.Tables("Hitters").Rows(i).Item(1)
            rawdat.Tables("hitting").Rows(i).Item("stint") = rawdat.Tables("Hitters").Rows(i).Item(2)
            rawdat.Tables("hitting").Rows(i).Item("teamID") = rawdat.Tables("Hitters").Rows(i).Item(3)
            rawdat.Tables("hitting").Rows(i).Item("lgID") = rawdat.Tables("Hitters").Rows(i).Item(4)
            rawdat.Tables("hitting").Rows(i).Item("g") = rawdat.Tables("Hitters").Rows(i).Item(5)
            rawdat.Tables("hitting").Rows(i).Item("ab") = rawdat.Tables("Hitters").Rows(i).Item(6)
            rawdat.Tables("hitting").Rows(i).Item("h") = rawdat.Tables("Hitters").Rows(i).Item(8)
            rawdat.Tables("hitting").Rows(i).Item("db") = rawdat.Tables("Hitters").Rows(i).Item(9)
            rawdat.Tables("hitting").Rows(i).Item("tp") = rawdat.Tables("Hitters").Rows(i).Item(10)
            rawdat.Tables("hitting").Rows(i).Item("hr") = rawdat.Tables("Hitters").Rows(i).Item(11)

            ' A DBNull here becomes 0; bord later sorts on rbi and does arithmetic with bb, cs and
            ' so, and the totpitch sum below adds bb. The other counts are copied as they are,
            ' nulls included.
            If IsDBNull(rawdat.Tables("Hitters").Rows(i).Item(12)) Then
                rawdat.Tables("hitting").Rows(i).Item("rbi") = 0
            Else
                rawdat.Tables("hitting").Rows(i).Item("rbi") = rawdat.Tables("Hitters").Rows(i).Item(12)
            End If

            rawdat.Tables("hitting").Rows(i).Item("sb") = rawdat.Tables("Hitters").Rows(i).Item(13)
            If IsDBNull(rawdat.Tables("Hitters").Rows(i).Item(14)) = True Then
                rawdat.Tables("hitting").Rows(i).Item("cs") = 0
            Else
                rawdat.Tables("hitting").Rows(i).Item("cs") = rawdat.Tables("Hitters").Rows(i).Item(14)
            End If

            If IsDBNull(rawdat.Tables("Hitters").Rows(i).Item(15)) Then
                rawdat.Tables("hitting").Rows(i).Item("bb") = 0
            Else
                rawdat.Tables("hitting").Rows(i).Item("bb") = rawdat.Tables("Hitters").Rows(i).Item(15)
            End If

            If IsDBNull(rawdat.Tables("Hitters").Rows(i).Item(16)) Then
                rawdat.Tables("hitting").Rows(i).Item("so") = 0
            Else
                rawdat.Tables("hitting").Rows(i).Item("so") = rawdat.Tables("Hitters").Rows(i).Item(16)
            End If


            rawdat.Tables("hitting").Rows(i).Item("ibb") = rawdat.Tables("Hitters").Rows(i).Item(17)
            rawdat.Tables("hitting").Rows(i).Item("hbp") = rawdat.Tables("Hitters").Rows(i).Item(18)

            ' command fielding defaults


            rawdat.Tables("hitting").Rows(i).Item("lp") = 0
            ' Slots and fielding totals start at 0 because getfielding adds to po, ass and e and
            ' tests lp = 0 to pick the first slot; an unused slot keeps position 0 and 0 games.
            rawdat.Tables("hitting").Rows(i).Item("po") = 0
            rawdat.Tables("hitting").Rows(i).Item("ass") = 0
            rawdat.Tables("hitting").Rows(i).Item("e") = 0
            rawdat.Tables("hitting").Rows(i).Item("p1") = 0
            rawdat.Tables("hitting").Rows(i).Item("p2") = 0
            rawdat.Tables("hitting").Rows(i).Item("p3") = 0
            rawdat.Tables("hitting").Rows(i).Item("p4") = 0
            rawdat.Tables("hitting").Rows(i).Item("p5") = 0
            rawdat.Tables("hitting").Rows(i).Item("p6") = 0
            rawdat.Tables("hitting").Rows(i).Item("p7") = 0
            rawdat.Tables("hitting").Rows(i).Item("p8") = 0
            rawdat.Tables("hitting").Rows(i).Item("p9") = 0
            rawdat.Tables("hitting").Rows(i).Item("p1g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p2g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p3g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p4g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p5g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p6g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p7g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p8g") = 0
            rawdat.Tables("hitting").Rows(i).Item("p9g") = 0


            ' start 0 marks the row as not yet claimed by findstart and bord 0 as having no
            ' batting order yet.
            rawdat.Tables("hitting").Rows(i).Item("start") = 0
            rawdat.Tables("hitting").Rows(i).Item("bord") = 0

            rawdat.Tables("hitting").Rows(i).Item("age") = 0

            ' Reads hbp back from the new row; a DBNull adds nothing to the total.
            If IsDBNull(rawdat.Tables("hitting").Rows(i).Item("hbp")) Then
                hbpc = hbpc + 0
            Else
                hbpc = hbpc + rawdat.Tables("hitting").Rows(i).Item("hbp")
            End If


        Next i

        ' Grading happens only when at least one row has a hit-by-pitch; otherwise every row gets
        ' a single space.
        If hbpc > 0 Then

            For i = 0 To x - 1
                ' totpitch adds at-bats, walks and hit-by-pitch for this row.
                totpitch = rawdat.Tables("hitting").Rows(i).Item("ab") + rawdat.Tables("hitting").Rows(i).Item("bb") + rawdat.Tables("hitting").Rows(i).Item("hbp")

                ' Example with q = 0.01: ab 500, bb 50, hbp 10 gives totpitch 560 and avg 0.0179,
                ' between q/2 = 0.005 and 2q = 0.02, so grade E; ab 400, bb 70, hbp 30 gives 0.06,
                ' at least 5q = 0.05, so grade A.
                avg = rawdat.Tables("hitting").Rows(i).Item("hbp") / totpitch
                ' No plate appearances gives 0 / 0: the rate counts as 0.
                If totpitch = 0 Then avg = 0
                ' Grades run from A, at least five times q, down to I, at most a fifth of q. The
                ' tests are separate Ifs, so where two ranges share an endpoint the later test
                ' wins: a rate of exactly 2q passes both the D and E tests and ends as E.
                If avg >= (5 * q) Then
                    owstat = "A"
                End If
                If avg >= (4 * q) And avg < (5 * q) Then
                    owstat = "B"
                End If
                If avg >= (3 * q) And avg < (4 * q) Then
                    owstat = "C"
                End If
                If avg >= (2 * q) And avg < (3 * q) Then
                    owstat = "D"
                End If
                ' Above 2q the steps are whole multiples of q; from 2q down they are q/2, q/3, q/4
                ' and q/5, so the E band from q/2 to 2q is the widest around the baseline.
                If avg <= (2 * q) And avg > (q / 2) Then
                    owstat = "E"
                End If
                If avg <= (q / 2) And avg > (q / 3) Then
                    owstat = "F"
                End If
                If avg <= (q / 3) And avg > (q / 4) Then
                    owstat = "G"
                End If
                If avg <= (q / 4) And avg > (q / 5) Then
                    owstat = "H"
                End If
                If avg <= (q / 5) Then
                    owstat = "I"
                End If

                ' The grade is written for every row on this path, including rows with no plate
                ' appearances, which grade from a rate of 0.
                rawdat.Tables("hitting").Rows(i).Item("hbpc") = owstat
            Next
        Else

            For i = 0 To x - 1

                ' A single space is the no-grade mark when no one in the group was hit by a pitch.
                rawdat.Tables("hitting").Rows(i).Item("hbpc") = " "

            Next

        End If

    End Sub


    ''' <summary>
    ''' For each of the x hitting rows, scans all y rows of rawfld's "fielders" table and, for every
    ''' row with the same player id, adds putouts (ordinal 9), assists (10) and errors (11), then
    ''' records that row's position (ordinal 5) and games (ordinal 6) in the next free slot.
    ''' Finishes each player with a fielding score in def. It adds to the zeros fillTHitter wrote,
    ''' so it must run after that method and only once.
    ''' </summary>
    Public Sub getfielding(ByVal x As Integer, ByVal y As Integer, ByVal rawdat As DataSet, ByVal rawfld As DataSet)

        ' one dataset for input values, the other for results

        For currow = 0 To x - 1

            ' Only ordinal 0 is compared, so every fielders row with this id counts whatever its
            ' year or team; the fielders table is expected to hold just the rows to be counted.
            Dim pidval As String = rawdat.Tables("hitting").Rows(currow).Item("pid")

            For cfld = 0 To y - 1

                If rawfld.Tables("fielders").Rows(cfld).Item(0) = pidval Then

                    ' With On Error Resume Next, an error in any of these three updates, such as a
                    ' comparison with DBNull, is passed over instead of stopping the run; On Error
                    ' GoTo 0 below restores normal handling before the position mapping.
                    On Error Resume Next
                    If rawfld.Tables("fielders").Rows(cfld).Item(9) > 0 Then
                        rawdat.Tables("hitting").Rows(currow).Item("po") = rawdat.Tables("hitting").Rows(currow).Item("po") + rawfld.Tables("fielders").Rows(cfld).Item(9)
                    End If

                    If rawfld.Tables("fielders").Rows(cfld).Item(10) > 0 Then
                        rawdat.Tables("hitting").Rows(currow).Item("ass") = rawdat.Tables("hitting").Rows(currow).Item("ass") + rawfld.Tables("fielders").Rows(cfld).Item(10)

                    End If

                    If rawfld.Tables("fielders").Rows(cfld).Item(11) > 0 Then
                        rawdat.Tables("hitting").Rows(currow).Item("e") = rawdat.Tables("hitting").Rows(currow).Item("e") + rawfld.Tables("fielders").Rows(cfld).Item(11)

                    End If
                    On Error GoTo 0
                    ' cpos stays 0 for any position text not listed; the codes are P 1, C 2, 1B 3,
                    ' 2B 4, 3B 5, SS 6, LF 7, CF 8, RF 9, DH 10 and OF 11, which fixof later
                    ' splits.
                    Dim cpos As Integer = 0

                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "P" Then cpos = 1
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "C" Then cpos = 2
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "1B" Then cpos = 3
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "2B" Then cpos = 4
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "3B" Then cpos = 5
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "SS" Then cpos = 6
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "LF" Then cpos = 7
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "CF" Then cpos = 8
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "RF" Then cpos = 9
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "DH" Then cpos = 10
                    If rawfld.Tables("fielders").Rows(cfld).Item(5) = "OF" Then cpos = 11


                    ' The slot tests run from lp = 5 down to lp = 0 so each fielding row fills
                    ' exactly one slot: every test raises lp by one, and checking upward would let
                    ' the next test fire on the raised value and copy this position into every
                    ' remaining slot. With lp at 0 only the last test fires, fills p1 and sets lp
                    ' to 1. Once lp is 6 no test fires, though po, ass and e still accumulate.
                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 5 Then

                        rawdat.Tables("hitting").Rows(currow).Item("p6") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p6g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 6

                    End If


                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 4 Then

                        rawdat.Tables("hitting").Rows(currow).Item("p5") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p5g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 5

                    End If


                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 3 Then
                        rawdat.Tables("hitting").Rows(currow).Item("p4") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p4g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 4
                    End If


                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 2 Then

                        rawdat.Tables("hitting").Rows(currow).Item("p3") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p3g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 3
                    End If

                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 1 Then
                        rawdat.Tables("hitting").Rows(currow).Item("p2") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p2g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 2
                    End If

                    If rawdat.Tables("hitting").Rows(currow).Item("lp") = 0 Then
                        rawdat.Tables("hitting").Rows(currow).Item("p1") = cpos
                        rawdat.Tables("hitting").Rows(currow).Item("p1g") = rawfld.Tables("fielders").Rows(cfld).Item(6)
                        rawdat.Tables("hitting").Rows(currow).Item("lp") = 1
                    End If

                End If

            Next

            ' tch is putouts plus assists; tce adds errors to get total chances.
            Dim tch As Integer
            tch = rawdat.Tables("hitting").Rows(currow).Item("po") + rawdat.Tables("hitting").Rows(currow).Item("ass")
            Dim tce As Integer
            tce = tch + rawdat.Tables("hitting").Rows(currow).Item("e")

            Dim dtmp As Integer
            If tce > 0 Then
                ' Fielding percentage in thousandths, rounded into an Integer: po 300, ass 20, e 5
                ' gives 320 / 325 = 0.9846, so dtmp is 985. An error-free player gets 1000, which
                ' the cap below lowers to 999.
                dtmp = (tch / tce) * 1000
            Else
                ' A player with no chances at all also scores 999.
                dtmp = 999
            End If
            If dtmp > 999 Then
                dtmp = 999
            End If
            ' A score that rounds to 0, as with errors but no putouts or assists, also becomes
            ' 999, so def never holds 0 after this method.
            If dtmp = 0 Then
                dtmp = 999
            End If

            rawdat.Tables("hitting").Rows(currow).Item("def") = dtmp

        Next

    End Sub


    ''' <summary>
    ''' Marks one row as the starter at position x by writing x into start. Scans the first n rows
    ''' and all nine slots and picks the unclaimed row with the most games at x, keeping the earlier
    ''' row on a tie because the test is strictly greater. A row claimed by an earlier call has
    ''' start of at least 1 and is passed over, so the order in which positions are filled decides
    ''' who gets a contested player.
    ''' </summary>
    Public Sub findstart(ByVal n As Integer, ByVal x As Integer, ByVal rawdat As DataSet)

        Dim pos As String = Nothing
        Dim gms As String = Nothing
        Dim value As String
        ' row -1 means no choice yet; bg is the best games count seen, starting at 0 so a
        ' candidate needs at least one game at x.
        Dim row As Integer = -1
        Dim bg As Integer = 0


        For cp = 0 To n - 1
            ' Should no one free have games at x, the first free row that is not mainly a pitcher
            ' takes the position.
            If row < 0 And rawdat.Tables("hitting").Rows(cp).Item("start") < 1 And rawdat.Tables("hitting").Rows(cp).Item("p1") <> 1 Then row = cp
            ' csp only selects the column pair p1/p1g through p9/p9g to read.
            For csp = 1 To 9

                If csp = 1 Then
                    pos = "p1"
                    gms = "p1g"

                End If
                If csp = 2 Then
                    pos = "p2"
                    gms = "p2g"
                End If

                If csp = 3 Then
                    pos = "p3"
                    gms = "p3g"
                End If

                If csp = 4 Then
                    pos = "p4"
                    gms = "p4g"
                End If

                If csp = 5 Then
                    pos = "p5"
                    gms = "p5g"
                End If

                If csp = 6 Then
                    pos = "p6"
                    gms = "p6g"
                End If

                If csp = 7 Then
                    pos = "p7"
                    gms = "p7g"
                End If

                If csp = 8 Then
                    pos = "p8"
                    gms = "p8g"
                End If

                If csp = 9 Then
                    pos = "p9"
                    gms = "p9g"
                End If


                ' A slot with position 0 is empty and is skipped.
                If rawdat.Tables("hitting").Rows(cp).Item(pos) <> 0 Then
                    If rawdat.Tables("hitting").Rows(cp).Item("start") < 1 Then
                        If rawdat.Tables("hitting").Rows(cp).Item(pos) = x And rawdat.Tables("hitting").Rows(cp).Item(gms) > bg Then
                            row = cp
                            bg = rawdat.Tables("hitting").Rows(cp).Item(gms)

                            ' Each better candidate logs "pid position games" to processor's
                            ' Status list and refreshes it, so the list shows every step of the
                            ' search, not only the winner.
                            value = rawdat.Tables("hitting").Rows(cp).Item("pid") & " " & x & " " & rawdat.Tables("hitting").Rows(cp).Item(gms)

                            processor.Status.Items.Add(value)
                            processor.Refresh()
                        End If

                    End If
                End If
            Next
        Next

        ' row stays -1 only when no unclaimed row has games at x and none is free and not mainly a
        ' pitcher, so at least one such row is expected.
        rawdat.Tables("hitting").Rows(row).Item("start") = x


    End Sub


    ''' <summary>
    ''' For each of x rows, any slot holding 11, the generic outfield code from getfielding, is
    ''' replaced with left, center or right field using the player's games for that year from the
    ''' FieldingOF table, and any further outfield position with games is appended after the last
    ''' filled slot. It reads and raises lp, so it must run after getfielding; pozsort can then
    ''' reorder the slots by games.
    ''' </summary>
    Public Sub fixof(ByVal x As Integer, ByVal rawdat As DataSet)

        ' see if we need to take the of off the board 

        Dim posit As String
        Dim posg As String
        Dim dtemp As DataSet = Nothing

        For i = 0 To x - 1
            ' These counters and se reset for each player; se records which outfield position took
            ' over the OF slot: 0 none, 2 left, 3 center, 4 right.
            Dim hlf As Integer = 0
            Dim hcf As Integer = 0
            Dim hrf As Integer = 0
            Dim se As Integer = 0

            For cp = 1 To 9

                posit = "p" & cp
                posg = posit & "g"

                If rawdat.Tables("hitting").Rows(i).Item(posit) = 11 Then

                    Dim ofpid As String = rawdat.Tables("hitting").Rows(i).Item("pid")
                    Dim ofyear As String = rawdat.Tables("hitting").Rows(i).Item("yearID")
                    ' Single quotes in the player id are doubled so it stays one SQL string
                    ' literal; the year is inserted as a bare number. Columns 2, 3 and 4 of the
                    ' result are games in left, center and right.
                    Dim getofdat As String = "select playerID, yearID, gLF, gCF, gRF  from FieldingOF where playerID='" & ofpid.Replace("'", "''") & "' and yearID=" & ofyear & ";"
                    ' The result is read afterwards from dtemp.Tables("ofers"), and only its first
                    ' row, so the code relies on this call leaving the query result there.
                    datagrabber(getofdat, dbpath, "ofers", dtemp)
                    If IsDBNull(dtemp.Tables("ofers").Rows(0).Item(2)) Then
                        hlf = 0
                    Else

                        hlf = dtemp.Tables("ofers").Rows(0).Item(2)
                    End If
                    If IsDBNull(dtemp.Tables("ofers").Rows(0).Item(3)) Then
                        hcf = 0
                    Else
                        hcf = dtemp.Tables("ofers").Rows(0).Item(3)
                    End If

                    If IsDBNull(dtemp.Tables("ofers").Rows(0).Item(4)) Then
                        hrf = 0
                    Else
                        hrf = dtemp.Tables("ofers").Rows(0).Item(4)

                    End If


                    ' The OF slot itself becomes the first of left, center and right with any
                    ' games, in that order; the se guards let only one of the three take it.
                    If se = 0 And hlf > 0 Then
                        rawdat.Tables("hitting").Rows(i).Item(posit) = 7
                        rawdat.Tables("hitting").Rows(i).Item(posg) = hlf
                        se = 2
                    End If

                    If se = 0 And hcf > 0 Then
                        rawdat.Tables("hitting").Rows(i).Item(posit) = 8
                        rawdat.Tables("hitting").Rows(i).Item(posg) = hcf
                        se = 3
                    End If

                    If se = 0 And hrf > 0 Then
                        rawdat.Tables("hitting").Rows(i).Item(posit) = 9
                        rawdat.Tables("hitting").Rows(i).Item(posg) = hrf
                        se = 4
                    End If

                    ' Extra positions go into the slot after lp: "p" & p + 1 gives "p4" when lp is
                    ' 3, because + binds tighter than &. Center is added only when left took the
                    ' slot; right is added when left or center took it. Example: gLF 40, gCF 0,
                    ' gRF 25 with lp 3 turns the OF slot into 7 with 40 games and writes 9 with 25
                    ' games into p4, leaving lp at 4.
                    If se = 2 And hcf > 0 Then
                        Dim p As Integer = rawdat.Tables("hitting").Rows(i).Item("lp")
                        ' posit is reused here, but the outer loop rebuilds it from cp at the top
                        ' of each pass, so the scan still walks the original nine slots.
                        posit = "p" & p + 1
                        posg = posit & "g"
                        rawdat.Tables("hitting").Rows(i).Item(posit) = 8
                        rawdat.Tables("hitting").Rows(i).Item(posg) = hcf
                        rawdat.Tables("hitting").Rows(i).Item("lp") = p + 1
                    End If

                    If se > 1 And se < 4 And hrf > 0 Then
                        Dim p As Integer = rawdat.Tables("hitting").Rows(i).Item("lp")
                        posit = "p" & p + 1
                        posg = posit & "g"
                        rawdat.Tables("hitting").Rows(i).Item(posit) = 9
                        rawdat.Tables("hitting").Rows(i).Item(posg) = hrf
                        rawdat.Tables("hitting").Rows(i).Item("lp") = p + 1
                    End If

                    ' Logs the player id and the first six slot pairs; a slot appended beyond p6
                    ' is not shown.
                    processor.Status.Items.Add(rawdat.Tables("hitting").Rows(i).Item("pid") & " " & rawdat.Tables("hitting").Rows(i).Item("p1") & " " & rawdat.Tables("hitting").Rows(i).Item("p1g") & " " & rawdat.Tables("hitting").Rows(i).Item("p2") & " " & rawdat.Tables("hitting").Rows(i).Item("p2g") & " " & rawdat.Tables("hitting").Rows(i).Item("p3") & " " & rawdat.Tables("hitting").Rows(i).Item("p3g") & " " & rawdat.Tables("hitting").Rows(i).Item("p4") & " " & rawdat.Tables("hitting").Rows(i).Item("p4g") & " " & rawdat.Tables("hitting").Rows(i).Item("p5") & " " & rawdat.Tables("hitting").Rows(i).Item("p5g") & " " & rawdat.Tables("hitting").Rows(i).Item("p6") & " " & rawdat.Tables("hitting").Rows(i).Item("p6g"))
                    processor.Refresh()


                End If

            Next
        Next

    End Sub


    ''' <summary>
    ''' Orders each of the x rows' nine slots by games, most games first, with a bubble sort whose
    ''' eight passes are enough to place all nine pairs. After it p1 holds the position a player
    ''' played most, which findstart and bord read when they test p1 &lt;&gt; 1 to pass over players
    ''' who are mainly pitchers. Example: p1 = 1 with 10 games and p2 = 7 with 50 games swap,
    ''' leaving p1 = 7 with 50.
    ''' </summary>
    Public Sub pozsort(ByVal x As Integer, ByVal rawdat As DataSet)

        For currow = 0 To x - 1

            For i = 0 To 7

                For ip = 1 To 8

                    Dim strpos As String = "p" & ip
                    Dim strg As String = strpos & "g"
                    Dim strpos2 As String = "p" & ip + 1
                    Dim strg2 As String = strpos2 & "g"

                    ' Only a strictly smaller games count swaps, so equal counts keep their order
                    ' and empty slots with 0 games sink to the end.
                    If rawdat.Tables("hitting").Rows(currow).Item(strg) < rawdat.Tables("hitting").Rows(currow).Item(strg2) Then

                        ' Position and games are swapped together so each code keeps its own
                        ' count.
                        Dim temppos As Integer = rawdat.Tables("hitting").Rows(currow).Item(strpos)
                        Dim tempg As Integer = rawdat.Tables("hitting").Rows(currow).Item(strg)

                        rawdat.Tables("hitting").Rows(currow).Item(strpos) = rawdat.Tables("hitting").Rows(currow).Item(strpos2)
                        rawdat.Tables("hitting").Rows(currow).Item(strg) = rawdat.Tables("hitting").Rows(currow).Item(strg2)
                        rawdat.Tables("hitting").Rows(currow).Item(strpos2) = temppos
                        rawdat.Tables("hitting").Rows(currow).Item(strg2) = tempg


                    End If

                Next

            Next

        Next

    End Sub


    ''' <summary>
    ''' Rates the starters (start &gt; 0) and numbers the batting order in bord: 1 fastest, 2 best
    ''' obp, 3 best ops, 4 most rbi, 5 and 6 next best ops, then 7, 8 and, when maxp is 10, 9 in the
    ''' remaining ops order. Only the first maxp - 1 starters are rated and placed, so maxp is one
    ''' more than the number of batting slots. Bench players who are not mainly pitchers are then
    ''' numbered from 50 by at-bats. It reads start, so it runs after findstart.
    ''' </summary>
    Public Sub bord(ByVal x As Integer, ByVal rawdat As DataSet, ByVal maxp As Integer)

        ' first get regulars in order of ops
        ' board responds to the maxpositions based on game 
        ' in order of BOB, BORB, LOST and then DH order of obp, spd, LOA

        Dim cntr As Decimal
        ' tmp holds references to the table's own DataRow objects, so a bord written through a
        ' table row is seen when the tmp entry is tested, and the sorts below reorder only
        ' references.
        Dim tmp(maxp) As DataRow
        Dim reg(x) As DataRow

        ' tmp2 is a one-element array used as the swap temporary in every sort.
        Dim tmp2() As DataRow


        Dim rc As Integer = 0
        For i = 0 To x - 1
            If rawdat.Tables("hitting").Rows(i).Item("start") > 0 Then
                ReDim Preserve tmp(rc)
                tmp(rc) = rawdat.Tables("hitting").Rows(i)
                rc = rc + 1
            End If

        Next


        ReDim Preserve tmp2(0)

        For i = 0 To maxp - 2
            ' obp is (h + bb) / (ab + bb); h 150, bb 50, ab 500 gives 200 / 550 = 0.364.
            tmp(i).Item("obp") = (tmp(i).Item("h") + tmp(i).Item("bb")) / (tmp(i).Item("ab") + tmp(i).Item("bb"))


            ' h + db + 2 tp + 3 hr equals total bases, since every hit already counts once; with
            ' db 30, tp 5, hr 20 and the numbers above that is 250 / 500 = 0.500 slugging, so ops
            ' is 0.864.
            Dim slg As Decimal = ((tmp(i).Item("h") + tmp(i).Item("db") + (2 * tmp(i).Item("tp")) + (3 * tmp(i).Item("hr"))) / tmp(i).Item("ab"))
            tmp(i).Item("ops") = slg + tmp(i).Item("obp")


            Dim sb As Integer = tmp(i).Item("sb")
            Dim cs As Integer = tmp(i).Item("cs")

            Dim singles As Integer = tmp(i).Item("h") - tmp(i).Item("db") - tmp(i).Item("tp") - tmp(i).Item("hr")

            Dim hr As Integer = tmp(i).Item("hr")
            Dim trp As Integer = tmp(i).Item("tp")

            ' sbp scales steal success with 3 added to steals and 7 to attempts, which pulls small
            ' samples toward 3/7, times 20; sind is the square root of attempts per single or
            ' walk, divided by 0.07; ind is triples per at-bat without a home run or strikeout,
            ' divided by 0.02 and times 10.
            Dim sbp As Decimal = ((sb + 3) / (sb + cs + 7)) * 20

            Dim sind As Decimal = Math.Sqrt(((sb + cs) / (singles + tmp(i).Item("bb")))) / 0.07
            Dim ind As Decimal = ((trp / (tmp(i).Item("ab") - hr - tmp(i).Item("so"))) / 0.02) * 10
            ' The three parts are weighted 10, 10 and 6 over 26. Example sb 20, cs 5, singles 100,
            ' bb 50, tp 5, ab 500, hr 20, so 80: sbp 14.375, sind 5.83, ind 6.25, so spd is
            ' (143.75 + 58.32 + 37.5) / 26, about 9.21.
            Dim tottmp As Decimal = ((sbp * 10) + (sind * 10) + (ind * 6)) / 26

            tmp(i).Item("spd") = tottmp

        Next


        ' Each ranking is a descending bubble sort over tmp(0) to tmp(maxp - 2); eleven passes are
        ' enough for the nine entries used when maxp is 10.
        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("ops") < tmp(i + 1).Item("ops") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next

        ' The top ops hitter gets order 3 by finding the table row with the same pid.
        For i = 0 To x - 1

            If tmp(0).Item("pid") = rawdat.Tables("hitting").Rows(i).Item("pid") Then

                rawdat.Tables("hitting").Rows(i).Item("bord") = 3

            End If
        Next


        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("rbi") < tmp(i + 1).Item("rbi") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next

        ' cntr is a flag: once one free player gets this order number, later matches in the pass
        ' are skipped though the loops run to the end. Each pass gives its number to the
        ' highest-ranked starter whose bord is still 0.
        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 4
                        cntr = 1
                    End If
                Next
            End If
        Next


        ' Re-sorted by spd, so the fastest unplaced starter leads off with order 1.
        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("spd") < tmp(i + 1).Item("spd") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next

        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 1
                        cntr = 1
                    End If
                Next
            End If
        Next


        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("ops") < tmp(i + 1).Item("ops") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next

        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 5
                        cntr = 1
                    End If
                Next
            End If
        Next


        ' Re-sorted by obp; the best unplaced on-base hitter gets order 2.
        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("obp") < tmp(i + 1).Item("obp") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next

        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 2
                        cntr = 1
                    End If
                Next
            End If
        Next


        ' Re-sorted by ops because the obp sort changed the order; orders 6, 7, 8 and 9 then
        ' follow this ops order without sorting again.
        For x1 = 0 To 10

            For i = 0 To maxp - 3
                If tmp(i).Item("ops") < tmp(i + 1).Item("ops") Then
                    tmp2(0) = tmp(i)
                    tmp(i) = tmp(i + 1)
                    tmp(i + 1) = tmp2(0)
                End If
            Next

        Next
        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 6
                        cntr = 1
                    End If
                Next
            End If
        Next


        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 7
                        cntr = 1
                    End If
                Next
            End If
        Next

        cntr = 0

        For i = 0 To maxp - 2
            If tmp(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = 8
                        cntr = 1
                    End If
                Next
            End If
        Next


        ' A ninth batting slot exists only when maxp is 10.
        If maxp = 10 Then
            cntr = 0

            For i = 0 To maxp - 2
                If tmp(i).Item("bord") = 0 Then
                    For i2 = 0 To x - 1
                        If tmp(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And cntr = 0 Then
                            rawdat.Tables("hitting").Rows(i2).Item("bord") = 9
                            cntr = 1
                        End If
                    Next
                End If
            Next
        End If


        ' Rows with start = 0 are the bench; reg collects references to them.
        Dim rcc As Integer = 0
        For i = 0 To x - 1
            If rawdat.Tables("hitting").Rows(i).Item("start") = 0 Then
                ReDim Preserve reg(rcc)
                reg(rcc) = rawdat.Tables("hitting").Rows(i)
                rcc = rcc + 1
            End If
        Next

        ' Bench sorted by at-bats, most first; 61 passes fully order up to 62 rows.
        For x1 = 0 To 60

            For i = 0 To rcc - 2
                If reg(i).Item("ab") < reg(i + 1).Item("ab") Then
                    tmp2(0) = reg(i)
                    reg(i) = reg(i + 1)
                    reg(i + 1) = tmp2(0)
                End If
            Next

        Next


        ' Bench numbers start at 50 so they come after every starter's 1 to 9, and each bench
        ' player gets the next number.
        Dim counter As Integer = 50

        For i = 0 To rcc - 1
            If reg(i).Item("bord") = 0 Then
                For i2 = 0 To x - 1
                    ' A bench player whose p1 is 1, mainly a pitcher, keeps bord 0 and gets no
                    ' number.
                    If reg(i).Item("pid") = rawdat.Tables("hitting").Rows(i2).Item("pid") And rawdat.Tables("hitting").Rows(i2).Item("p1") <> 1 Then
                        rawdat.Tables("hitting").Rows(i2).Item("bord") = counter
                        counter = counter + 1
                    End If
                Next
            End If
        Next

    End Sub


End Module
