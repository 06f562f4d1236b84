' Stand-in for Microsoft Word's Application: Word does not run here. Its window is a plain form
' whose multi-line TextBox holds the open document's text and the cursor.
Public Class Application
    Friend ReadOnly Window As New Form With {.Text = "Word", .Width = 600, .Height = 400}
    Friend ReadOnly Box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .Font = New Drawing.Font(Drawing.FontFamily.GenericSerif, 14)}
    Public ReadOnly Property Documents As New Documents(Me)
    Public ReadOnly Property Selection As New Selection(Box)

    Public Sub New()
        Window.Controls.Add(Box)
    End Sub

    Public Property Visible As Boolean
        Get
            Return Window.Visible
        End Get
        Set(value As Boolean)
            Window.Visible = value
        End Set
    End Property

    Public Sub Activate()
        Window.Activate()
    End Sub

    ''' <summary>Closes every open document without saving, then the window.</summary>
    Public Sub Quit()
        For Each doc As Document In Documents
            doc.Close()
        Next
        Window.Close()
    End Sub
End Class
