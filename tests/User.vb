''' <summary>
''' Starts the main window and plays its user: a timer on the test's thread answers each modal
''' dialog the program opens, typing FileName into the file dialog and pressing Answer in a message
''' box (its first button when it has no such one). What each message box said goes to Messages.
''' </summary>
Public Class User
    Implements IDisposable

    Public ReadOnly Main As New Form1()
    Public ReadOnly Messages As New List(Of String)
    Public FileName As String
    Public Answer As DialogResult = DialogResult.OK
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Drops the quit message that an earlier test's Application.Exit may have left here.
        Application.DoEvents()
        AddHandler timer.Tick, AddressOf AnswerDialogs
        timer.Start()
        Main.Show()
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().ToArray()
            If dialog.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(Field(dialog, "msgbox_text")))
                Dim buttons = CType(Field(dialog, "buttons"), Button()).Where(Function(b) b IsNot Nothing)
                buttons.OrderBy(Function(b) b.Text <> Answer.ToString()).First().PerformClick()
            ElseIf dialog.GetType().Name = "DialogForm" Then
                Dim fileDialog = Field(dialog, "owner")
                CType(Field(fileDialog, "fileNameComboBox"), ComboBox).Text = FileName
                CType(Field(fileDialog, "openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Field(target As Object, name As String) As Object
        Dim type = target.GetType()
        Do While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Function Find(Of T As Control)(name As String) As T
        Return CType(Main.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Click(name As String)
        Find(Of Button)(name).PerformClick()
    End Sub

    ''' <summary>Raises a control's protected event method, as a mouse click would.</summary>
    Public Shared Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ''' <summary>The text box of the stand-in Word window, or Nothing when it is closed.</summary>
    Public ReadOnly Property Word As TextBox
        Get
            Dim window = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Word")
            Return If(window Is Nothing, Nothing, CType(window.Controls(0), TextBox))
        End Get
    End Property

    Public Sub Open(path As String)
        FileName = path
        Click("BT_WordOpen")
    End Sub

    ''' <summary>Writes a .docx whose paragraphs are the lines given.</summary>
    Public Shared Function MakeDocx(ParamArray paragraphs As String()) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".docx")
        Using zip As New ZipArchive(File.Create(path), ZipArchiveMode.Create), writer As New StreamWriter(zip.CreateEntry("word/document.xml").Open())
            writer.Write("<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body>" &
                         String.Concat(paragraphs.Select(Function(p) "<w:p><w:r><w:t>" & p & "</w:t></w:r></w:p>")) & "</w:body></w:document>")
        End Using
        Return path
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
        For Each window In Application.OpenForms.Cast(Of Form)().ToArray()
            window.Dispose()
        Next
    End Sub
End Class
