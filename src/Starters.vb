''' <summary>
''' Dialog whose Done button simply closes the form.
''' </summary>
Public Class Starters

    Private Sub Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Done.Click
        Me.Close()
    End Sub
End Class
