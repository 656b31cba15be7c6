Imports System.IO
Imports DevExpress.XtraEditors
Imports QUANEREL.FeedBack

Public Class DialogTests
    Inherits UiTest

    ''' <summary>Opens the feedback id from the screen of user, runs act on the dialog; returns the screen.</summary>
    Private Function OpenFeedback(user As String, id As String, act As Action(Of frmFeedbackEdit), Optional admin As Boolean = False) As ucFeedBack
        ' The order matters: the screen is opened and, for admin, logged in as admin before act is
        ' registered with OnOpen, and the double-click on row id comes last. The screen is
        ' returned so callers can check its grid afterwards.
        Dim screen = OpenScreen(user)
        If admin Then LogInAsAdmin(screen)
        OnOpen(act)
        DoubleClickRow(screen, id)
        Return screen
    End Function

    <Fact>
    Sub NewFeedbackWithPicture()
        ' The Guid makes each description unique, so the saved row can be found with Single among
        ' rows left by earlier runs.
        Dim description = "new " & Guid.NewGuid().ToString()
        Dim modules As String() = Nothing
        Dim screen = OpenScreen("张三")
        ' The dialog's steps are handed to OnOpen before btnAdd is clicked, because that click
        ' opens the dialog they act on. The module list is read before edtModel is changed.
        OnOpen(Of frmFeedbackEdit)(Sub(dialog)
                                       modules = dialog.edtModel.Properties.Items.Cast(Of String).ToArray()
                                       dialog.edtType.Text = "系统BUG"
                                       dialog.edtModel.Text = "订单管理"
                                       dialog.edtDesc.Text = description
                                       dialog.edtPhone.Text = "13800000000"
                                       PickPicture()
                                       dialog.btnPic1.PerformClick()
                                       dialog.btnSubmit.PerformClick()
                                   End Sub)
        screen.btnAdd.PerformClick()
        ' Both sides are sorted, so the module list must hold exactly these three names in any
        ' order.
        Assert.Equal({"订单管理", "车辆管理", "问题反馈"}.OrderBy(Function(s) s), modules.OrderBy(Function(s) s))
        Dim row = Rows(screen).Single(Function(r) r("QUES_DESC").ToString() = description)
        Assert.Equal({"系统BUG", "订单管理", "13800000000", "张三", "已提交"}, {row("TYPE"), row("MODEL_NAME"), row("PHONE"), row("CREATE_BY"), row("STATUS")})
        ' PIC_NO is 1 for the one picture picked. The server stores each picture as
        ' feedback_<ID>_<SEQ_NO>.jpg, so the first one ends in _1.jpg.
        Assert.Equal("1", Detail(row("ID").ToString())("detail")("PIC_NO").ToString())
        Assert.NotEmpty(Download("feedback_" & row("ID").ToString() & "_1.jpg"))
    End Sub

    <Fact>
    Sub NewFeedbackNeedsType()
        Dim description = "no type " & Guid.NewGuid().ToString()
        Dim message As Func(Of String) = Nothing
        Dim screen = OpenScreen("张三")
        OnOpen(Of frmFeedbackEdit)(Sub(dialog)
                                       dialog.edtModel.Text = "订单管理"
                                       dialog.edtDesc.Text = description
                                       ' AnswerMessage is set up before Submit so that the message
                                       ' box this click raises is answered with OK. The Func
                                       ' returns its text later, at the Assert.
                                       message = AnswerMessage(DialogResult.OK)
                                       dialog.btnSubmit.PerformClick()
                                       dialog.Close()
                                   End Sub)
        screen.btnAdd.PerformClick()
        Assert.Equal("类型必填", message())
        ' The condition goes into getFeedback's slimit, which the server appends to its WHERE
        ' clause. With the unique description, an empty list shows that nothing was saved.
        Assert.Empty(Api("getFeedback&createBy=&slimit=" & Uri.EscapeDataString(" AND QUES_DESC='" & description & "'"))("list"))
    End Sub

    <Fact>
    Sub OpenFeedbackShowsFieldsPicturesAndMessages()
        Dim id = AddFeedback("张三", "open " & Guid.NewGuid().ToString())
        AddMessage(id, "admin", "请提供截图")
        Dim shown As Object() = Nothing
        OpenFeedback("张三", id, Sub(dialog)
                                    ' These values are collected inside the dialog and checked
                                    ' after OpenFeedback returns: the type, the status, the
                                    ' pictures under pnl1, the one message label and its picture
                                    ' under pnl2, whether btnCancel is shown, and whether the
                                    ' description is locked.
                                    shown = {dialog.edtType.Text, dialog.edtStatus.Text, dialog.pnl1.Controls.OfType(Of PictureEdit).Count(),
                                             dialog.pnl2.Controls.OfType(Of LabelControl).Single().Text, dialog.pnl2.Controls.OfType(Of PictureEdit).Count(),
                                             dialog.btnCancel.Visible, dialog.edtDesc.Properties.ReadOnly}
                                    dialog.Close()
                                End Sub)
        ' For the creator of a submitted item, each panel holds one picture, btnCancel is visible
        ' and the description is read-only.
        Assert.Equal({"系统BUG", "已提交", 1, "请提供截图", 1, True, True}, shown)
        ' Opening the feedback leaves its picture in the Temp folder beside the program, under the
        ' same file name the server uses.
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "Temp", "feedback_" & id & "_1.jpg")))
    End Sub

    <Fact>
    Sub DoubleClickedScreenshotGoesToViewer()
        Dim id = AddFeedback("张三", "view " & Guid.NewGuid().ToString())
        Dim bin = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim opened = Path.Combine(bin, "opened")
        ' This fake xdg-open writes its first argument to opened.new and then renames it, so
        ' opened never appears half written.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >" & opened & ".new && mv " & opened & ".new " & opened & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim systemPath = Environment.GetEnvironmentVariable("PATH")
        ' The bin folder goes first on PATH, so the Process stub's call to xdg-open by name runs
        ' the fake. PATH is restored in Finally even if the dialog throws.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & systemPath)
        Try
            OpenFeedback("张三", id, Sub(dialog)
                                        DoubleClick(dialog.pnl1.Controls.OfType(Of PictureEdit).Single())
                                        dialog.Close()
                                    End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", systemPath)
        End Try
        ' The viewer runs as a separate process that is not waited for, so the test polls for the
        ' file for up to 5000 ms. Trim drops the newline that echo adds.
        Threading.SpinWait.SpinUntil(Function() File.Exists(opened), 5000)
        Assert.Equal(Path.Combine(Application.StartupPath, "Temp", "feedback_" & id & "_1.jpg"), File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Sub ReplyPostsMessageWithPicture()
        Dim id = AddFeedback("张三", "reply " & Guid.NewGuid().ToString())
        OpenFeedback("张三", id, Sub(dialog)
                                    dialog.edtContent.Text = "补充说明"
                                    PickPicture()
                                    dialog.btnPic2.PerformClick()
                                    dialog.btnRes.PerformClick()
                                End Sub)
        ' Single also proves that exactly one message was saved. Its picture is named by the
        ' message's own ID, as feedbackDia_<ID>_1.jpg, not by the feedback's ID.
        Dim message = Detail(id)("dia").Single()
        Assert.Equal({"张三", "补充说明", "1"}, {message("CREATE_BY").ToString(), message("CONTENT").ToString(), message("PIC_NO").ToString()})
        Assert.NotEmpty(Download("feedbackDia_" & message("ID").ToString() & "_1.jpg"))
    End Sub

    <Fact>
    Sub ReplyNeedsMessage()
        Dim id = AddFeedback("张三", "empty reply " & Guid.NewGuid().ToString())
        Dim message As Func(Of String) = Nothing
        OpenFeedback("张三", id, Sub(dialog)
                                    message = AnswerMessage(DialogResult.OK)
                                    dialog.btnRes.PerformClick()
                                    dialog.Close()
                                End Sub)
        Assert.Equal("留言必填", message())
        ' No message row exists after the refused reply.
        Assert.Empty(Detail(id)("dia"))
    End Sub

    <Fact>
    Sub CreatorWithdrawsSubmittedFeedback()
        Dim id = AddFeedback("张三", "withdraw " & Guid.NewGuid().ToString())
        Dim screen = OpenFeedback("张三", id, Sub(dialog)
                                                 ' Yes answers the confirmation that withdrawing
                                                 ' raises. The item must then leave both the grid and
                                                 ' the server, whose cancelFeedback deletes the
                                                 ' messages and then the feedback row.
                                                 AnswerMessage(DialogResult.Yes)
                                                 dialog.btnCancel.PerformClick()
                                             End Sub)
        Assert.DoesNotContain(Rows(screen), Function(r) r("ID").ToString() = id)
        Assert.Empty(Api("getFeedback&createBy=&slimit=" & Uri.EscapeDataString(" AND ID=" & id))("list"))
    End Sub

    <Fact>
    Sub AdminStartsProcessing()
        Dim id = AddFeedback("张三", "start " & Guid.NewGuid().ToString())
        Dim shown As Object() = Nothing
        OpenFeedback("admin", id, Sub(dialog)
                                     AnswerMessage(DialogResult.Yes)
                                     dialog.btnDo.PerformClick()
                                     shown = {dialog.edtStatus.Text, dialog.btnDo.Visible, dialog.btnFinish.Visible}
                                     dialog.Close()
                                 End Sub, admin:=True)
        ' After starting, the status shows 处理中, btnDo is hidden and btnFinish is offered.
        Assert.Equal({"处理中", False, True}, shown)
        Assert.Equal("处理中", Detail(id)("detail")("STATUS").ToString())
    End Sub

    <Fact>
    Sub AdminFinishes()
        ' The third argument starts the item in status 处理中, the only status in which an admin is
        ' shown btnFinish, as ButtonsFollowStatusAndRole checks.
        Dim id = AddFeedback("张三", "finish " & Guid.NewGuid().ToString(), "处理中")
        OpenFeedback("admin", id, Sub(dialog)
                                     AnswerMessage(DialogResult.Yes)
                                     dialog.btnFinish.PerformClick()
                                 End Sub, admin:=True)
        Dim feedback = Detail(id)("detail")
        Assert.Equal({"已处理", "admin"}, {feedback("STATUS").ToString(), feedback("FINISH_BY").ToString()})
        ' FINISH_DATE is set by the server's NOW(), so only its presence is checked.
        Assert.NotEqual("", feedback("FINISH_DATE").ToString())
    End Sub

    <Fact>
    Sub CreatorClosesHandledFeedback()
        Dim id = AddFeedback("张三", "close " & Guid.NewGuid().ToString(), "已处理")
        Dim screen = OpenFeedback("张三", id, Sub(dialog)
                                                 AnswerMessage(DialogResult.Yes)
                                                 dialog.btnClose.PerformClick()
                                             End Sub)
        Assert.Equal("已关闭", Rows(screen).Single(Function(r) r("ID").ToString() = id)("STATUS"))
    End Sub

    <Fact>
    Sub ButtonsFollowStatusAndRole()
        For Each status In {"已提交", "处理中", "已处理", "已关闭"}
            Dim id = AddFeedback("张三", "rules " & Guid.NewGuid().ToString(), status)
            For Each role In {"creator", "other", "admin"}
                ' The other and admin roles both log in as 李四. Admin differs only by isAdmin, so
                ' the expected buttons depend on being the creator and on that flag, not on the
                ' name.
                TMS.Model.UserInfo.userName = If(role = "creator", "张三", "李四")
                Dim dialog As New frmFeedbackEdit With {.id = id, .isAdmin = role = "admin"}
                dialog.Show()
                ' The names of the visible controls are joined in this fixed order, giving for
                ' example btnFinish,Panel1. When none is visible, the result is an empty string.
                Dim visible = String.Join(",", {dialog.btnCancel, dialog.btnDo, dialog.btnFinish, dialog.btnClose, dialog.Panel1}.Where(Function(c) c.Visible).Select(Function(c) c.Name))
                dialog.Close()
                ' Rows follow the status list and columns follow the role list. For example, 处理中
                ' for admin picks row 1, column 2, which is btnFinish,Panel1, while 已关闭 shows
                ' nothing to anyone.
                Dim expected = {({"btnCancel,Panel1", "Panel1", "btnDo,Panel1"}),
                                ({"Panel1", "Panel1", "btnFinish,Panel1"}),
                                ({"btnClose,Panel1", "Panel1", "btnClose,Panel1"}),
                                ({"", "", ""})}(Array.IndexOf({"已提交", "处理中", "已处理", "已关闭"}, status))
                ' Status and role prefix both sides, so a failure names the case that broke.
                Assert.Equal(status & " " & role & ": " & expected(Array.IndexOf({"creator", "other", "admin"}, role)), status & " " & role & ": " & visible)
            Next
        Next
    End Sub
End Class
