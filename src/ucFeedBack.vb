Imports System.IO
Imports System.Net
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Imports QUANEREL.Common
Imports DevExpress.Data
Imports TMS.GUI.LogixConnector
Imports TMS.Model
Imports TMS.GUI.Control

''' <summary>
''' Shows a filterable grid of feedback entries fetched from a web API and opens an edit dialog to
''' add or change them. On load it fills the creator drop-down from S_STAFF through UIProxy, fetches
''' the group list from the API's getGroup call, then calls LoadData. LoadData turns the filter
''' editors into a SQL condition fragment, sends it URL-encoded as the slimit parameter, and rebinds
''' the grid to a new DataTable built from the returned JSON list. The isAdmin flag set by
''' btnAdmin_Click is handed to every edit dialog, and a dialog closed with OK triggers a reload.
''' </summary>
Public Class ucFeedBack
    Private dt As DataTable
    ''' <summary>
    ''' Read once from configuration; when empty, LoadData shows an alert and loads nothing. It also
    ''' preselects the group filter.
    ''' </summary>
    Private groupId As String = Common.CommonHelper.GetGmConfig(GmConfig.FEED_BACK_GROUP_ID)
    Private apiUrl As String = Common.CommonHelper.GetGmConfig(GmConfig.API_URL)
    ''' <summary>
    ''' Stays False until btnAdmin_Click succeeds.
    ''' </summary>
    Private isAdmin As Boolean = False

    Private Sub ucFeedBack_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '初始化下拉列表
        Dim sql As String = "SELECT * FROM S_STAFF ORDER BY STAFF_NAME"
        Dim oDs = TMS.GUI.LogixConnector.UIProxy.ExecuteQuery("CommonBiz", "GetDataBySql", sql)
        ' The blank first item lets the user clear the creator filter, since LoadData skips the
        ' condition for empty text.
        edtCreateBy.Properties.Items.Add("")
        For Each dr As DataRow In oDs.Tables(0).Rows
            edtCreateBy.Properties.Items.Add(dr("STAFF_NAME").ToString)
        Next

        ' The reply must be a JSON object whose "group" array holds objects with ID and
        ' GROUP_NAME. The request is synchronous, so the load waits for the reply.
        Dim url As New Uri(apiUrl + "?fun=getGroup")
        Dim request As HttpWebRequest = DirectCast(WebRequest.CreateDefault(url), HttpWebRequest)
        request.Method = "GET"
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim responseStream As Stream = response.GetResponseStream()
        Dim sr As New StreamReader(responseStream)
        Dim responseString As String = sr.ReadToEnd()
        response.Close()
        Dim data As JObject = JsonConvert.DeserializeObject(responseString)
        Dim groups As JArray = data.GetValue("group")

        Dim dt1 As New DataTable()
        dt1.Columns.Add("ID")
        dt1.Columns.Add("GROUP_NAME")

        ' Row with ID 0 and an empty name stands for all groups; LoadData adds no group condition
        ' when the selected value is "0".
        Dim dr1 As DataRow = dt1.NewRow()
        dr1("ID") = 0
        dr1("GROUP_NAME") = ""
        dt1.Rows.Add(dr1)

        For Each item As JObject In groups
            dr1 = dt1.NewRow()
            dr1("ID") = item("ID").ToString
            dr1("GROUP_NAME") = item("GROUP_NAME").ToString
            dt1.Rows.Add(dr1)
        Next
        edtGroup.Properties.DataSource = dt1
        edtGroup.EditValue = groupId

        LoadData()
    End Sub


    Private Sub CRefreshButton2_Click(sender As Object, e As EventArgs) Handles CRefreshButton2.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value stays inside a quoted SQL literal, e.g. O'Brien becomes
    ''' O''Brien; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String
        Return If(s, "").Replace("'", "''")
    End Function

    Private Sub LoadData()
        If groupId = "" Then

            ShowAlertMsg("没有和小程序平台对接")
            Exit Sub
        End If

        ' Pieces are appended in order, each starting with AND, e.g. creator A and status S give "
        ' AND CREATE_BY='A'  AND STATUS='S' ".
        Dim sSqlWhere As String = ""
        If edtCreateBy.Text <> "" Then
            sSqlWhere += " AND CREATE_BY='" + SqlText(edtCreateBy.Text) + "' "
        End If
        If edtStatus.Text <> "" Then
            sSqlWhere += " AND STATUS='" + SqlText(edtStatus.Text) + "' "
        End If
        If edtCreateDateF.Text <> "" Then
            sSqlWhere += " AND CREATE_DATE>='" + SqlText(edtCreateDateF.Text) + "' "
        End If
        If edtCreateDateT.Text <> "" Then
            ' Appending 23:59:59 makes the To date include that whole day.
            sSqlWhere += " AND CREATE_DATE<='" + SqlText(edtCreateDateT.Text) + " 23:59:59' "
        End If
        ' Any value other than the blank row's "0" is inserted without quotes, as a number.
        If edtGroup.EditValue.ToString <> "0" Then
            sSqlWhere += " AND GROUP_ID=" + edtGroup.EditValue.ToString + " "
        End If
        If edtBRes.Text <> "" Then
            ' With no dialog rows for the feedback, the computed value is the first literal;
            ' otherwise the newest dialog row (highest ID) gives the first literal if the current
            ' user wrote it, else the second. The result must equal the selected text.
            sSqlWhere += "AND (CASE (SELECT COUNT(*) FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=D_FEEDBACK.ID) WHEN 0 THEN '否' ELSE (SELECT CASE CREATE_BY WHEN '" + SqlText(UserInfo.userName) + "' THEN '否' ELSE '是' END FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=D_FEEDBACK.ID ORDER BY ID DESC LIMIT 1) END)='" + SqlText(edtBRes.Text) + "'"
        End If

        ' EscapeDataString keeps spaces, quotes and equals signs in the fragment from breaking the
        ' query string.
        Dim url As New Uri(apiUrl + "?fun=getFeedback&slimit=" + Uri.EscapeDataString(sSqlWhere) + "&createBy=" + Uri.EscapeDataString(If(UserInfo.userName, "")))
        Dim request As HttpWebRequest = DirectCast(WebRequest.CreateDefault(url), HttpWebRequest)
        request.Method = "GET"
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim responseStream As Stream = response.GetResponseStream()
        Dim sr As New StreamReader(responseStream)
        Dim responseString As String = sr.ReadToEnd()
        response.Close()
        Dim data As JObject = JsonConvert.DeserializeObject(responseString)
        Dim feedbacks As JArray = data.GetValue("list")

        ' A fresh table replaces the previous one on every call; all columns hold strings.
        dt = New DataTable()
        dt.Columns.Add("ID")
        dt.Columns.Add("TYPE")
        dt.Columns.Add("MODEL_NAME")
        dt.Columns.Add("QUES_DESC")
        dt.Columns.Add("CREATE_BY")
        dt.Columns.Add("CREATE_DATE")
        dt.Columns.Add("STATUS")
        dt.Columns.Add("PHONE")
        dt.Columns.Add("GROUP_NAME")
        dt.Columns.Add("B_RES")

        ' Each item needs all ten keys, because a missing key gives Nothing and the ToString call
        ' then throws.
        For Each item As JObject In feedbacks
            Dim dr As DataRow = dt.NewRow()
            dr("ID") = item("ID").ToString
            dr("TYPE") = item("TYPE").ToString
            dr("MODEL_NAME") = item("MODEL_NAME").ToString
            dr("QUES_DESC") = item("QUES_DESC").ToString
            dr("CREATE_BY") = item("CREATE_BY").ToString
            dr("CREATE_DATE") = item("CREATE_DATE").ToString
            dr("STATUS") = item("STATUS").ToString
            dr("PHONE") = item("PHONE").ToString
            dr("GROUP_NAME") = item("GROUP_NAME").ToString
            dr("B_RES") = item("B_RES").ToString
            dt.Rows.Add(dr)
        Next

        grdList.DataSource = dt
    End Sub


    Private Sub grdList_DoubleClick(sender As Object, e As EventArgs) Handles grdList.DoubleClick
        ' With no selected row, nothing happens.
        Dim dr As DataRow = Common.CommonHelper.GetSelectDataRow(grdList)
        If dr Is Nothing Then
            Exit Sub
        End If
        Dim frm As New frmFeedbackEdit()
        frm.id = CStr(dr("ID"))
        frm.isAdmin = isAdmin
        If (frm.ShowDialog() = DialogResult.OK) Then
            LoadData()
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' The id is left unset here, unlike the double-click path that opens an existing entry.
        Dim frm As New frmFeedbackEdit()
        frm.isAdmin = isAdmin
        If (frm.ShowDialog() = DialogResult.OK) Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' On a match, shows the group filter and column (moved first) and empties the creator list and
    ''' text. The grid is not reloaded until the next refresh.
    ''' </summary>
    Private Sub btnAdmin_Click(sender As Object, e As EventArgs) Handles btnAdmin.Click
        If edtPass.Text = "<ADMIN_PASSWORD>" Then
            isAdmin = True
            lblGroup.Visible = True
            edtGroup.Visible = True
            edtCreateBy.Properties.Items.Clear()
            edtCreateBy.Text = ""
            colGroup.Visible = True
            colGroup.VisibleIndex = 0
        End If
    End Sub

End Class
