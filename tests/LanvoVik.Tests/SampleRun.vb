' The program keeps its settings in module fields and the working directory, so the tests run
' one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a fresh folder whose tgparms.cfg points at the sample database and at the
''' folder itself for output, and closes every window the test left open.
''' </summary>
Public MustInherit Class SampleRun
    Implements IDisposable

    Protected ReadOnly SampleDb As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.db")
    Protected ReadOnly OutDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(OutDir)
        Environment.CurrentDirectory = OutDir
        File.WriteAllLines("tgparms.cfg", {SampleDb, OutDir})
        readconfig()
    End Sub

    ''' <summary>Opens the main window as the program does.</summary>
    Protected Function Start() As TeamSingle
        Dim main As TeamSingle = Global.LanvoVik.My.MyProject.Forms.TeamSingle
        main.Show()
        Return main
    End Function

    ''' <summary>Picks a club and season, ticks the 25-man box or not, clicks Create and reads the file.</summary>
    Protected Function Create(club As String, year As String, roster25 As Boolean, file As String) As String()
        Dim main As TeamSingle = Start()
        main.TeamSelect.SelectedItem = club
        main.YearSelect.SelectedItem = year
        main.CB1.Checked = roster25
        main.teamgen.PerformClick()
        Return IO.File.ReadAllLines(Path.Combine(OutDir, file))
    End Function

    ''' <summary>Each line of a roster file as its section mark, or as its position and name.</summary>
    Protected Shared Function Entries(lines As String()) As String()
        Return lines.Select(Function(l) If(l.StartsWith("*") OrElse l.StartsWith("#"), l.Split(" "c)(0), Mid(l, 7, 21).TrimEnd())).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Directory.Delete(OutDir, True)
    End Sub
End Class
