Imports System.IO
Imports QUANEREL.FeedBack

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Closes what a test left open and reports what failed inside a modal window.</summary>
Public MustInherit Class UiTest
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes each test instance after its test, so this runs once per test: it closes
    ''' every window the test left open, then rethrows any failure that a handler queued by OnOpen
    ''' caught inside a modal window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms are copied to an array first because closing a form removes it from OpenForms
        ' while the loop is still running.
        For Each form In Application.OpenForms.Cast(Of Form).ToArray()
            form.Close()
        Next
        Dim ex = Failure
        ' Failure is cleared before it is rethrown so that one test's failure is not reported
        ' again by the next test.
        Failure = Nothing
        If ex IsNot Nothing Then Throw ex
    End Sub
End Class

''' <summary>Opens the screen in a host whose settings have no fleet id; returns the alerts' texts and whether a list was loaded.</summary>
Public Class AlertProbe
    Inherits MarshalByRefObject

    ''' <summary>
    ''' This runs inside the separate AppDomain. Because the class inherits MarshalByRefObject, the
    ''' ByRef flag and the returned texts come back to the calling domain. The windows are closed
    ''' here, since the calling test's Dispose only sees forms in its own domain.
    ''' </summary>
    Function AlertsOnOpen(ByRef listLoaded As Boolean) As String()
        listLoaded = OpenScreen("张三").grdList.DataSource IsNot Nothing
        Dim alerts = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) f.Controls.OfType(Of Label)).Select(Function(l) l.Text).ToArray()
        For Each form In Application.OpenForms.Cast(Of Form).ToArray()
            form.Close()
        Next
        Return alerts
    End Function
End Class

Public Class ScreenTests
    Inherits UiTest

    <Fact>
    Sub OpenScreenFillsListsAndFleetRows()
        ' A row from fleet 2 exists, so the fleet check further down has something it must leave
        ' out.
        AddFeedback("张三", "other fleet " & Guid.NewGuid().ToString(), group:=2)
        Dim screen = OpenScreen("张三")
        ' Both sides are sorted, so the creator list must hold exactly these names, including the
        ' empty entry, in any order.
        Assert.Equal({"", "admin", "张三", "李四"}.OrderBy(Function(s) s), screen.edtCreateBy.Properties.Items.Cast(Of String).OrderBy(Function(s) s))
        Assert.Contains("二车队", DirectCast(screen.edtGroup.Properties.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("GROUP_NAME").ToString()))
        ' This guards against an empty list, because Assert.All passes on no rows at all.
        Assert.NotEmpty(Rows(screen))
        Assert.All(Rows(screen), Sub(r) Assert.Equal("一车队", r("GROUP_NAME")))
        Assert.Equal("最新留言", screen.grdList.Columns(0).HeaderText)
    End Sub

    <Fact>
    Sub NoFleetIdShowsAlert()
        Dim config = Path.GetTempFileName()
        ' Only the exact text `"FEED_BACK_GROUP_ID" value="1"` is replaced. If the config is
        ' written any other way, the id stays set and the alert assertion fails.
        File.WriteAllText(config, File.ReadAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile).Replace("""FEED_BACK_GROUP_ID"" value=""1""", """FEED_BACK_GROUP_ID"" value="""""))
        Dim listLoaded As Boolean
        ' A new domain is needed because configuration is loaded for each domain, and this one has
        ' already read the original file.
        Dim host = AppDomain.CreateDomain("no fleet id", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = config})
        ' The returned object is a proxy, so AlertsOnOpen opens the screen under the blanked
        ' setting.
        Dim alerts = DirectCast(host.CreateInstanceAndUnwrap(GetType(AlertProbe).Assembly.FullName, GetType(AlertProbe).FullName), AlertProbe).AlertsOnOpen(listLoaded)
        Assert.Contains("没有和小程序平台对接", alerts)
        Assert.False(listLoaded)
    End Sub

    <Fact>
    Sub QueryFiltersByCreatorStatusDateAndNewestMessage()
        ' A fresh Guid in each description keeps these rows apart from data left on the server by
        ' earlier runs.
        Dim tag = Guid.NewGuid().ToString()
        Dim submitted = AddFeedback("李四", "submitted " & tag)
        ' With status "处理中", AddFeedback makes one doFeedback call after posting.
        Dim processing = AddFeedback("李四", "processing " & tag, "处理中")
        Dim screen = OpenScreen("李四")
        screen.edtCreateBy.Text = "李四"
        screen.edtStatus.Text = "处理中"
        screen.edtCreateDateF.EditValue = Date.Today
        screen.edtCreateDateT.EditValue = Date.Today
        screen.edtBRes.Text = "否"
        screen.CRefreshButton2.PerformClick()
        Assert.Contains(Rows(screen), Function(r) r("ID").ToString() = processing)
        Assert.All(Rows(screen), Sub(r) Assert.Equal({"李四", "处理中", "否"}, {r("CREATE_BY"), r("STATUS"), r("B_RES")}))

        screen.edtStatus.Text = ""
        ' Ending the range the day before it starts must return nothing, even with the status
        ' filter cleared.
        screen.edtCreateDateT.EditValue = Date.Today.AddDays(-1)
        screen.CRefreshButton2.PerformClick()
        Assert.Empty(Rows(screen))
    End Sub

    <Fact>
    Sub NewestMessageIsYesWhenSomeoneElseWroteLast()
        ' A message written by admin, who is not the creator, should mark the feedback as having a
        ' newer reply ("是").
        Dim id = AddFeedback("张三", "message rule " & Guid.NewGuid().ToString())
        AddMessage(id, "admin", "来自管理员")
        Dim screen = OpenScreen("张三")
        screen.edtBRes.Text = "是"
        screen.CRefreshButton2.PerformClick()
        Assert.Equal("是", Rows(screen).Single(Function(r) r("ID").ToString() = id)("B_RES"))

        ' Once the creator writes last, the row drops out of the "是" filter and appears under "否".
        AddMessage(id, "张三", "我的回复")
        screen.CRefreshButton2.PerformClick()
        Assert.DoesNotContain(Rows(screen), Function(r) r("ID").ToString() = id)
        screen.edtBRes.Text = "否"
        screen.CRefreshButton2.PerformClick()
        Assert.Equal("否", Rows(screen).Single(Function(r) r("ID").ToString() = id)("B_RES"))
    End Sub

    <Fact>
    Sub AdminLoginShowsFleetFilterAndColumn()
        Dim other = AddFeedback("张三", "fleet two " & Guid.NewGuid().ToString(), group:=2)
        Dim screen = OpenScreen("admin")
        ' A wrong password must leave the screen in its normal mode: the fleet filter stays hidden
        ' and the creator list stays filled.
        screen.edtPass.Text = "wrong"
        screen.btnAdmin.PerformClick()
        Assert.False(screen.edtGroup.Visible)
        Assert.NotEmpty(screen.edtCreateBy.Properties.Items)

        ' After a successful login the creator list empties, the fleet filter shows, and the first
        ' column becomes the fleet.
        LogInAsAdmin(screen)
        Assert.True(screen.edtGroup.Visible)
        Assert.Empty(screen.edtCreateBy.Properties.Items)
        Assert.Equal("车队", screen.grdList.Columns(0).HeaderText)
        screen.edtGroup.EditValue = "2"
        screen.CRefreshButton2.PerformClick()
        Assert.Contains(Rows(screen), Function(r) r("ID").ToString() = other)
        Assert.All(Rows(screen), Sub(r) Assert.Equal("二车队", r("GROUP_NAME")))
    End Sub
End Class
