<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does (My.Application's OnCreateMainForm) and drives it as a user
''' would. Its timer answers the modal dialogs: a save dialog gets SaveAs (or is cancelled when
''' SaveAs is Nothing), and a message box is closed after its text is kept in Messages.
''' </summary>
Friend Class Driver
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    Friend ReadOnly Form As Form1
    Friend ReadOnly Messages As New List(Of String)
    Friend SaveAs As String
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    Friend Sub New()
        Dim app As New Global.LONG_SMPL.My.MyApplication()
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Form = app.GetType().GetProperty("MainForm", Hidden).GetValue(app)
        Form.Show()
        Answerer.Start()
        Application.DoEvents()
    End Sub

    ''' <summary>Opens unit 0, checks the given channels (1-16) and sets the trigger type by its text.</summary>
    Friend Sub OpenAndSet(ByVal trigger As String, ByVal ParamArray channels() As Integer)
        Form.OpenBtn.PerformClick()
        For Each ch In channels
            CType(Form.Controls("ChChk" & ch), CheckBox).Checked = True
        Next
        Form.TriggerTypeSel.SelectedItem = trigger
    End Sub

    ''' <summary>Starts sampling into a new file and returns its path.</summary>
    Friend Function Start() As String
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".dat")
        SaveAs = file
        Form.StartBtn.PerformClick()
        Return file
    End Function

    ''' <summary>Starts sampling into a new file, waits for it to end and returns the file's lines.</summary>
    Friend Function Record() As String()
        Dim file = Start()
        WaitForEnd()
        Return IO.File.ReadAllLines(file)
    End Function

    ''' <summary>Pumps the message loop until done holds, for ten seconds at the most.</summary>
    Friend Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit = Now.AddSeconds(10)
        Do Until done()
            If Now > limit Then Throw New TimeoutException(Form.StatusView.Text)
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>Waits until sampling has ended and Start is usable again.</summary>
    Friend Sub WaitForEnd()
        WaitFor(Function() Form.StartBtn.Enabled)
    End Sub

    Friend Sub WaitForStatus(ByVal start As String)
        WaitFor(Function() Form.StatusView.Text.StartsWith(start))
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            Dim text = f.GetType().GetField("msgbox_text", Hidden)
            If text IsNot Nothing Then
                Messages.Add(text.GetValue(f))
                f.Close()
            End If
        Next
        Dim fileName As ComboBox = GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Form.SaveFileDialog1)
        If fileName.FindForm() Is Nothing OrElse Not fileName.FindForm().Visible Then Return
        If SaveAs Is Nothing Then
            Messages.Add("save dialog")
            fileName.FindForm().Close()
        Else
            fileName.Text = SaveAs
            SaveAs = Nothing
            CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Form.SaveFileDialog1), Button).PerformClick()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Answerer.Dispose()
        Application.DoEvents()
    End Sub
End Class
