' Stand-in for Microsoft Word's Selection: Word does not run here. It lives on the window's
' TextBox, whose positions count UTF-16 units as Word's do.
Public Class Selection
    Private ReadOnly box As TextBox

    Friend Sub New(box As TextBox)
        Me.box = box
    End Sub

    ''' <summary>Setting Start past End moves End with it.</summary>
    Public Property Start As Integer
        Get
            Return box.SelectionStart
        End Get
        Set(value As Integer)
            box.Select(value, Math.Max([End], value) - value)
        End Set
    End Property

    ''' <summary>Setting End before Start moves Start with it.</summary>
    Public Property [End] As Integer
        Get
            Return box.SelectionStart + box.SelectionLength
        End Get
        Set(value As Integer)
            Dim first As Integer = Math.Min(Start, value)
            box.Select(first, value - first)
        End Set
    End Property

    ''' <summary>Setting it replaces the selection and leaves the new text selected.</summary>
    Public Property Text As String
        Get
            Return box.SelectedText
        End Get
        Set(value As String)
            Dim first As Integer = Start
            box.SelectedText = value
            box.Select(first, value.Length)
        End Set
    End Property
End Class
