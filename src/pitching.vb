' Builds and fills a table of pitcher season lines, then gives each pitcher a roster slot.
' createTPitcher defines the column layout in the module-wide TPitcher table, while every other
' routine works on a table named "pitching" inside a passed DataSet, which must carry the same
' column names. fillTPitcher copies raw rows in by column position and marks every slot 99,
' pitchhit adds batting figures matched by pid, and pstart, pcloser and prest then replace the
' 99s. Run in that order, starters get slots 1 to 5, one closer gets 6 and the rest get 7 upward,
' because pcloser and prest only touch rows still at 99.
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports Microsoft.VisualBasic

Module pitching

    ''' <summary>
    ''' Module-wide table holding the pitcher column layout; it stays Nothing until createTPitcher
    ''' runs, and each call replaces it with a fresh table.
    ''' </summary>
    Public TPitcher As DataTable
    ''' <summary>
    ''' Builds the schema only and adds no rows; tname becomes the table's name.
    ''' </summary>
    Public Sub createTPitcher(ByVal tname As String)
        TPitcher = New System.Data.DataTable(tname)

        If TPitcher.Columns.Count > 0 Then TPitcher.Columns.Clear()

        ' pid is the key the other routines match on, both against the hitting table and between
        ' sorted row copies and the table itself.
        Dim pid As New DataColumn("pid")
        pid.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(pid)
        Dim col1 As DataColumn
        col1 = New DataColumn("first")
        col1.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(col1)
        Dim col2 As DataColumn
        col2 = New DataColumn("last")
        col2.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(col2)
        Dim bat As DataColumn
        bat = New DataColumn("bat")
        bat.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(bat)
        Dim throws As DataColumn
        throws = New DataColumn("throws")
        throws.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(throws)
        Dim year As DataColumn = New DataColumn("yearID")
        year.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(year)
        Dim stint As DataColumn
        stint = New DataColumn("stint")
        stint.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(stint)
        Dim teamID As DataColumn
        teamID = New DataColumn("teamID")
        teamID.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(teamID)
        Dim lgID As DataColumn
        lgID = New DataColumn("lgID")
        lgID.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(lgID)
        Dim age As DataColumn = New DataColumn("age")
        age.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(age)
        Dim g As DataColumn = New DataColumn("g")
        g.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(g)
        Dim gs As DataColumn = New DataColumn("gs")
        gs.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(gs)
        ' ip and era are Decimal, unlike the Int16 counting columns, so era can keep a fraction.
        Dim ip As DataColumn = New DataColumn("ip")
        ip.DataType = System.Type.GetType("System.Decimal")
        TPitcher.Columns.Add(ip)
        Dim ha As DataColumn = New DataColumn("ha")
        ha.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(ha)
        Dim hra As DataColumn = New DataColumn("hra")
        hra.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(hra)
        Dim bb As DataColumn = New DataColumn("bb")
        bb.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(bb)
        Dim k As DataColumn = New DataColumn("k")
        k.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(k)
        Dim er As DataColumn = New DataColumn("er")
        er.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(er)
        Dim w As DataColumn = New DataColumn("w")
        w.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(w)
        Dim l As DataColumn = New DataColumn("l")
        l.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(l)
        Dim sv As DataColumn = New DataColumn("sv")
        sv.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(sv)
        Dim era As DataColumn = New DataColumn("era")
        era.DataType = System.Type.GetType("System.Decimal")
        TPitcher.Columns.Add(era)
        Dim rat As DataColumn = New DataColumn("rat")
        rat.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(rat)
        Dim ab As DataColumn = New DataColumn("ab")
        ab.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(ab)
        Dim h As DataColumn = New DataColumn("h")
        h.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(h)
        Dim hr As DataColumn = New DataColumn("hr")
        hr.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(hr)
        Dim bbh As DataColumn = New DataColumn("bbh")
        bbh.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(bbh)
        Dim so As DataColumn = New DataColumn("so")
        so.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(so)
        ' slot holds the roster position: 99 means unassigned, 1 to 5 starters, 6 the closer, 7
        ' upward everyone else.
        Dim slot As DataColumn = New DataColumn("slot")
        slot.DataType = System.Type.GetType("System.Int16")
        TPitcher.Columns.Add(slot)
        ' pitchhit sets this to E when no batting row matches the pid and otherwise leaves it
        ' unset.
        Dim bcode As DataColumn = New DataColumn("bcode")
        bcode.DataType = System.Type.GetType("System.String")
        TPitcher.Columns.Add(bcode)

    End Sub
    ''' <summary>
    ''' Appends x rows to the pitching table and fills each from the same index of the Pitchers
    ''' table, reading source columns by position, so the source must keep that column order and
    ''' hold at least x rows.
    ''' </summary>
    Public Sub fillTPitcher(ByVal x As Integer, ByVal rawdat As DataSet)
        For i As Integer = 0 To x - 1
            ' Rows(i) is used to reach the row just added, so the pitching table must be empty
            ' when this runs.
            rawdat.Tables("pitching").Rows.Add()
            rawdat.Tables("pitching").Rows(i).Item("pid") = rawdat.Tables("Pitchers").Rows(i).Item(0)
            rawdat.Tables("pitching").Rows(i).Item("yearID") = rawdat.Tables("Pitchers").Rows(i).Item(1)
            rawdat.Tables("pitching").Rows(i).Item("stint") = rawdat.Tables("Pitchers").Rows(i).Item(2)
            rawdat.Tables("pitching").Rows(i).Item("teamID") = rawdat.Tables("Pitchers").Rows(i).Item(3)
            rawdat.Tables("pitching").Rows(i).Item("lgID") = rawdat.Tables("Pitchers").Rows(i).Item(4)
            rawdat.Tables("pitching").Rows(i).Item("w") = rawdat.Tables("Pitchers").Rows(i).Item(5)
            rawdat.Tables("pitching").Rows(i).Item("l") = rawdat.Tables("Pitchers").Rows(i).Item(6)
            rawdat.Tables("pitching").Rows(i).Item("g") = rawdat.Tables("Pitchers").Rows(i).Item(7)
            rawdat.Tables("pitching").Rows(i).Item("gs") = rawdat.Tables("Pitchers").Rows(i).Item(8)
            ' Source positions 9, 10, 14 and 18 are skipped, and columns such as first, last, er
            ' and ab stay unset here.
            rawdat.Tables("pitching").Rows(i).Item("sv") = rawdat.Tables("Pitchers").Rows(i).Item(11)
            rawdat.Tables("pitching").Rows(i).Item("ha") = rawdat.Tables("Pitchers").Rows(i).Item(13)
            rawdat.Tables("pitching").Rows(i).Item("hra") = rawdat.Tables("Pitchers").Rows(i).Item(15)
            rawdat.Tables("pitching").Rows(i).Item("bb") = rawdat.Tables("Pitchers").Rows(i).Item(16)
            rawdat.Tables("pitching").Rows(i).Item("k") = rawdat.Tables("Pitchers").Rows(i).Item(17)
            rawdat.Tables("pitching").Rows(i).Item("era") = rawdat.Tables("Pitchers").Rows(i).Item(19)
            ' The value at position 12 is divided by three and floored, so 20 becomes 6 and 21
            ' becomes 7.
            rawdat.Tables("pitching").Rows(i).Item("ip") = Decimal.Floor(rawdat.Tables("Pitchers").Rows(i).Item(12) / 3)
            ' 99 marks the row as not yet slotted; pcloser and prest only assign rows still
            ' holding it.
            rawdat.Tables("pitching").Rows(i).Item("slot") = 99
            rawdat.Tables("pitching").Rows(i).Item("age") = 0
        Next
    End Sub

    ''' <summary>
    ''' For each of the first y pitching rows, scans the first x hitting rows for the same pid and
    ''' copies the batting counts across, with the hitting bb landing in bbh so the pitching bb is
    ''' kept. When several hitting rows share a pid, the last one scanned wins.
    ''' </summary>
    Public Sub pitchhit(ByVal x As Integer, ByVal y As Integer, ByVal rawhit As DataSet, ByVal rawpit As DataSet)
        Dim chkit As String
        For j As Integer = 0 To y - 1
            ' Reset for each pitcher and set once any hitting row matches.
            chkit = 0
            For i As Integer = 0 To x - 1
                If rawpit.Tables("pitching").Rows(j).Item("pid") = rawhit.Tables("hitting").Rows(i).Item("pid") Then
                    rawpit.Tables("pitching").Rows(j).Item("ab") = rawhit.Tables("hitting").Rows(i).Item("ab")
                    rawpit.Tables("pitching").Rows(j).Item("h") = rawhit.Tables("hitting").Rows(i).Item("h")
                    rawpit.Tables("pitching").Rows(j).Item("hr") = rawhit.Tables("hitting").Rows(i).Item("hr")
                    rawpit.Tables("pitching").Rows(j).Item("bbh") = rawhit.Tables("hitting").Rows(i).Item("bb")
                    rawpit.Tables("pitching").Rows(j).Item("so") = rawhit.Tables("hitting").Rows(i).Item("so")
                    chkit = 1
                End If
            Next
            ' Pitchers with no batting row are flagged E and keep their batting columns unset.
            If chkit = 0 Then rawpit.Tables("pitching").Rows(j).Item("bcode") = "E"
        Next
    End Sub


    ''' <summary>
    ''' Gives slots 1 to 5 to the pitchers with the most games started among the first x pitching
    ''' rows, overwriting whatever slot those rows held.
    ''' </summary>
    Public Sub pstart(ByVal x As Integer, ByVal rawdat As DataSet)
        Dim sarray(x - 1) As DataRow
        Dim tarray() As DataRow

        Dim i As Integer, slot As String, j As Integer, k As Integer
        ' sarray holds references to the table's rows, so sorting it reorders only the array, not
        ' the table.
        For k = 0 To x - 1
            ReDim Preserve sarray(k)
            sarray(k) = rawdat.Tables("pitching").Rows(k)
        Next
        ReDim Preserve tarray(0)
        rawdat.Tables("pitching").Select()

        ' Bubble sort, descending by gs: x passes of neighbour swaps fully order the array, and
        ' equal values keep their table order because only a strict less-than swaps.
        For j = 0 To x - 1
            For k = 0 To x - 2
                If (sarray(k).Item("gs") < sarray(k + 1).Item("gs")) Then
                    tarray(0) = sarray(k)
                    sarray(k) = sarray(k + 1)
                    sarray(k + 1) = tarray(0)
                End If
            Next k
        Next j
        ' At most five starters: with x = 3, j is 2 and slots 1 to 3 are given; with x = 0, j is
        ' -1 and nothing is given.
        j = sarray.Length - 1
        If j > 4 Then j = 4
        For k = 0 To j
            slot = k + 1
            ' Matching by pid rather than by row gives every row sharing a pid, such as several
            ' stints, the same slot.
            For i = 0 To x - 1
                If (sarray(k).Item("pid") = rawdat.Tables("pitching").Rows(i).Item("pid")) Then
                    rawdat.Tables("pitching").Rows(i).Item("slot") = slot
                End If
            Next i
        Next k
    End Sub

    ''' <summary>
    ''' Gives slot 6 to the top saver by sv who is still at 99, so a pitcher pstart already made a
    ''' starter is passed over for the next one.
    ''' </summary>
    Public Sub pcloser(ByVal x As Integer, ByVal rawdat As DataSet)
        Dim sarray(x - 1) As DataRow
        Dim tarray() As DataRow

        Dim i As Integer, slot As String, j As Integer, k As Integer
        For k = 0 To x - 1
            ReDim Preserve sarray(k)
            sarray(k) = rawdat.Tables("pitching").Rows(k)
        Next
        ReDim Preserve tarray(0)
        rawdat.Tables("pitching").Select()

        ' Same descending bubble sort as pstart, keyed on sv.
        For j = 0 To x - 1
            For k = 0 To x - 2
                If (sarray(k).Item("sv") < sarray(k + 1).Item("sv")) Then
                    tarray(0) = sarray(k)
                    sarray(k) = sarray(k + 1)
                    sarray(k + 1) = tarray(0)
                End If
            Next k
        Next j
        j = sarray.Length - 1
        ' Only the seven best savers are considered; if none of them has a row still at 99, nobody
        ' gets slot 6.
        If j > 6 Then j = 6
        For k = 0 To j
            slot = k + 1
            For i = 0 To x - 1
                If (sarray(k).Item("pid") = rawdat.Tables("pitching").Rows(i).Item("pid") And rawdat.Tables("pitching").Rows(i).Item("slot") = 99) Then
                    rawdat.Tables("pitching").Rows(i).Item("slot") = 6
                    ' Setting k to j makes this the last outer pass once the inner loop has
                    ' finished.
                    k = j
                End If

            Next i
        Next k
    End Sub

    ''' <summary>
    ''' Gives every pitcher still at 99 a slot from 7 upward, in descending order of ip, after
    ''' starters and closer are placed.
    ''' </summary>
    Public Sub prest(ByVal x As Integer, ByVal rawdat As DataSet)
        Dim sarray(x - 1) As DataRow
        Dim tarray() As DataRow
        Dim i As Integer, slot As String, l As Integer, j As Integer, k As Integer
        Dim q As Integer
        For k = 0 To x - 1
            ReDim Preserve sarray(k)
            sarray(k) = rawdat.Tables("pitching").Rows(k)
        Next
        ReDim Preserve tarray(0)
        rawdat.Tables("pitching").Select()

        ' A fixed 81 passes of the descending ip bubble sort guarantee a full order only for x up
        ' to 82 rows.
        For q = 0 To 80
            For k = 0 To x - 2
                If (sarray(k).Item("ip") < sarray(k + 1).Item("ip")) Then
                    tarray(0) = sarray(k)
                    sarray(k) = sarray(k + 1)
                    sarray(k + 1) = tarray(0)
                End If
            Next k
        Next q

        ' Unlike pstart and pcloser there is no cap, so every sorted pitcher is visited.
        j = sarray.Length - 1
        ' l starts at zero because no placed pitcher has been passed yet.
        l = 0
        ' Every pitcher still at 99 gets a bullpen slot, whatever his place in the innings order.
        For k = 0 To j
            ' l counts already placed pitchers passed, keeping bullpen slots consecutive from 7:
            ' with the six placed ones at indexes 0 to 5, index 6 gets 7; an unplaced one at
            ' index 3 after three placed ones gets 7 as well.
            slot = k + 7 - l
            For i = 0 To x - 1
                If (sarray(k).Item("pid") = rawdat.Tables("pitching").Rows(i).Item("pid")) Then
                    ' Each matching row that is already slotted keeps its slot and bumps l
                    ' instead, which pulls later bullpen slots down by one.
                    If rawdat.Tables("pitching").Rows(i).Item("slot") = 99 Then
                        rawdat.Tables("pitching").Rows(i).Item("slot") = slot
                    Else : l = l + 1
                    End If
                End If
            Next i
        Next k
    End Sub

End Module
