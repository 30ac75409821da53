' Handles the processor class's Load event with an empty handler body.
Imports System
Imports System.Data.Odbc
Imports Microsoft.VisualBasic

Partial Public Class processor
    Private Sub processor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
