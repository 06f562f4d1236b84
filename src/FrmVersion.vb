''' <summary>
''' Handles the version dialog's two actions: the close button closes the form, and the home page
''' link opens a fixed web address. Any exception from either action is shown in a message box.
''' </summary>
Public Class FrmVersion
    Private Sub BT_Close_Click(sender As Object, e As EventArgs) Handles BT_Close.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LLB_HomePage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LLB_HomePage.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://www.tool-author.example/")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


End Class
