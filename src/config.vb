''' <summary>
''' Edits the shared dbpath and outpath settings, calling readconfig on load and rewriting
''' tgparms.cfg on save, with two labels echoing the current values.
''' </summary>
Public Class config

    Private Sub config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call readconfig()
        Me.Label3.Text = dbpath
        Me.Label4.Text = outpath

    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        ' A blank text box leaves that setting unchanged.
        If datapath.Text <> "" Then dbpath = datapath.Text

        If outputpath.Text <> "" Then outpath = outputpath.Text
        ' Relative name, so it resolves against the current working directory.
        Dim path As String = "tgparms.cfg"
        System.IO.File.Delete(path)

        Dim arq As System.IO.StreamWriter
        arq = New System.IO.StreamWriter(path)
        ' One path per line: database path first, output path second.
        arq.WriteLine(dbpath)
        arq.WriteLine(outpath)
        arq.Close()
        Me.Label3.Text = dbpath
        Me.Label4.Text = outpath
        Me.Update()

    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close.Click
        ' The button's field, named Close, hides Form.Close.
        MyBase.Close()
    End Sub
End Class
