' Test helpers: the screen as the example opens it, answers to the module's modal windows given
' from a timer (so inside their modal loops), and calls to the platform server for fixtures.
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Newtonsoft.Json.Linq
Imports QUANEREL.FeedBack

Module Ui
    ''' <summary>
    ''' Set by OnOpen's timer handler when an answer fails; read and cleared by UiTest.Dispose.
    ''' </summary>
    Public Failure As Exception

    Function OpenScreen(user As String) As ucFeedBack
        ' Single throws unless the window holds exactly one ucFeedBack.
        Dim window = Example.Program.OpenWindow(user)
        window.Show()
        Return window.Controls.OfType(Of ucFeedBack).Single()
    End Function

    Sub LogInAsAdmin(screen As ucFeedBack)
        screen.edtPass.Text = "<ADMIN_PASSWORD>"
        screen.btnAdmin.PerformClick()
    End Sub

    ''' <summary>Runs act on the next form of type T to open; a failure closes it and is kept.</summary>
    Sub OnOpen(Of T As Form)(act As Action(Of T))
        ' A Windows Forms timer ticks on the UI thread's message loop, so it still fires while a
        ' modal ShowDialog loop is running. It polls every 100 ms.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' This takes the most recently opened visible form of type T; until one appears,
                ' the tick does nothing and polling continues.
                Dim form = Application.OpenForms.OfType(Of T).LastOrDefault(Function(f) f.Visible)
                If form Is Nothing Then Return
                ' The timer is stopped before act runs, so each call answers one form only.
                timer.Stop()
                Try
                    act(form)
                Catch ex As Exception
                    ' The exception is kept rather than thrown from the tick, and the form is
                    ' closed so its modal loop ends and the blocked test call returns.
                    Failure = ex
                    form.Close()
                End Try
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box; the function returns its text.</summary>
    Function AnswerMessage(answer As DialogResult) As Func(Of String)
        ' The returned function reads this captured variable; it gives Nothing until the box has
        ' been answered.
        Dim text As String = Nothing
        OnOpen(Of Form)(Sub(box)
                            ' Any other form is recorded as a failure. The text is read through
                            ' reflection from a non-public field of the box.
                            If box.GetType().Name <> "MessageBoxForm" Then Throw New InvalidOperationException("no message box: " & box.Text)
                            text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                            ' Setting DialogResult on a modal form closes it and hands the answer
                            ' to the ShowDialog caller.
                            box.DialogResult = answer
                        End Sub)
        Return Function() text
    End Function

    ''' <summary>Picks a new picture file in the next open-file dialog.</summary>
    Sub PickPicture()
        ' GetTempFileName creates an empty file; adding ".jpg" gives a separate new path for the
        ' picture.
        Dim file = Path.GetTempFileName() & ".jpg"
        Call New Bitmap(40, 30).Save(file, Imaging.ImageFormat.Jpeg)
        OnOpen(Of Form)(Sub(dialog)
                            dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                            dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                        End Sub)
    End Sub

    Sub DoubleClickRow(screen As ucFeedBack, id As String)
        Dim grid = screen.grdList
        ' Selection is made by setting CurrentCell to the first cell of the row whose bound ID
        ' matches; First throws if no row matches.
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) DirectCast(r.DataBoundItem, DataRowView)("ID").ToString() = id).Cells(0)
        DoubleClick(grid)
    End Sub

    Sub DoubleClick(control As Control)
        ' OnDoubleClick is protected, so it is invoked through reflection to raise DoubleClick as
        ' a real double-click would.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Function Rows(screen As ucFeedBack) As DataRow()
        Return DirectCast(screen.grdList.DataSource, DataTable).Rows.Cast(Of DataRow).ToArray()
    End Function

    Function Api(fun As String, Optional body As String = "") As JObject
        Using web As New WebClient With {.Encoding = Text.Encoding.UTF8}
            ' Extra query parameters ride along inside fun (for example "&id=..."). UTF-8 encoding
            ' keeps Chinese text intact in the posted JSON.
            Return JObject.Parse(web.UploadString(ConfigurationManager.AppSettings("API_URL") & "?fun=" & fun, body))
        End Using
    End Function

    Function Download(name As String) As Byte()
        Using web As New WebClient
            Return web.DownloadData(ConfigurationManager.AppSettings("FILE_URL") & name)
        End Using
    End Function

    Function PictureJson() As String
        Using stream As New MemoryStream
            Call New Bitmap(40, 30).Save(stream, Imaging.ImageFormat.Jpeg)
            ' A single picture with SEQ_NO "1", matching the PIC_NO "1" that the posted records
            ' declare.
            Return "[{""SEQ_NO"":""1"",""BASE64_STR"":""" & Convert.ToBase64String(stream.ToArray()) & """}]"
        End Using
    End Function

    ''' <summary>Posts a feedback as the dialog does and brings it to status; returns its id.</summary>
    Function AddFeedback(user As String, description As String, Optional status As String = "已提交", Optional group As Integer = 1) As String
        ' The JSON is built by concatenation, so description and user must not contain quotes or
        ' backslashes.
        Dim id = Api("addFeedback", "{""D_FEEDBACK"":[{""TYPE"":""系统BUG"",""MODEL_NAME"":""订单管理"",""QUES_DESC"":""" & description &
                     """,""CREATE_BY"":""" & user & """,""GROUP_ID"":""" & group & """,""PHONE"":""139"",""PIC_NO"":""1""}],""PIC"":" & PictureJson() & "}")("id").ToString()
        ' The status's position decides how many steps run: "已提交" is 0, so none; "处理中" is 1, so
        ' doFeedback; "已关闭" is 3, so all three. An unknown status gives -1, Take runs nothing, and
        ' the feedback stays as posted.
        For Each fun In {"doFeedback", "finishFeedback", "closeFeedback"}.Take(Array.IndexOf({"已提交", "处理中", "已处理", "已关闭"}, status))
            Api(fun & "&id=" & id & "&finishBy=admin")
        Next
        Return id
    End Function

    Sub AddMessage(id As String, user As String, content As String)
        Api("addDia", "{""D_FEEDBACK_DIA"":[{""FEEDBACK_ID"":""" & id & """,""CREATE_BY"":""" & user & """,""CONTENT"":""" & content & """,""PIC_NO"":""1""}],""PIC2"":" & PictureJson() & "}")
    End Sub

    Function Detail(id As String) As JObject
        Return Api("getFeedbackDetail&id=" & id)
    End Function
End Module
