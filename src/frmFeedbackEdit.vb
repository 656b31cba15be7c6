Imports System.Net
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Newtonsoft
Imports Newtonsoft.Json
Imports DevExpress.XtraEditors
Imports QUANEREL.Common

''' <summary>
''' Dialog for a single feedback record. With an empty id it collects a new feedback entry with
''' pictures and posts it. Otherwise it loads the record and its message thread from the API, shows
''' them read-only, and offers reply and status actions that depend on the status, the current user
''' and isAdmin. All data lives in ds, which each submit handler serializes whole to JSON.
''' </summary>
Public Class frmFeedbackEdit
    ''' <summary>
    ''' Must be set before the form loads. An empty string selects new-feedback mode; any other
    ''' value is put into every API query string and every picture file name for this record.
    ''' </summary>
    Public id As String = ""
    ''' <summary>
    ''' Holds the four tables built by iniDs. btnSubmit_Click and btnRes_Click serialize the entire
    ''' DataSet, so these table and column names are exactly what the server receives.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Must be set by the caller before Load. It decides whether btnDo, btnFinish and the admin
    ''' path to btnClose are shown.
    ''' </summary>
    Public isAdmin As Boolean = False
    Private groupId As String = CommonHelper.GetGmConfig(GmConfig.FEED_BACK_GROUP_ID)
    Private apiUrl As String = CommonHelper.GetGmConfig(GmConfig.API_URL)
    ''' <summary>
    ''' The full picture URL is this prefix plus "&lt;id&gt;_&lt;n&gt;.jpg", with n starting at 1.
    ''' For example, the second picture of feedback 42 is the prefix followed by "42_2.jpg".
    ''' </summary>
    Private feedbackPicUrl As String = CommonHelper.GetGmConfig(GmConfig.FILE_URL) & "feedback_"
    ''' <summary>
    ''' Same naming scheme as feedbackPicUrl, but keyed by the ID of the dialogue row instead of the
    ''' feedback ID.
    ''' </summary>
    Private feedbackDiaPicUrl As String = CommonHelper.GetGmConfig(GmConfig.FILE_URL) & "feedbackDia_"

    ''' <summary>
    ''' iniDs must run before getNewData or getData, because both add rows to tables that iniDs
    ''' creates. After that, the status row loaded by getData decides which action button appears.
    ''' </summary>
    Private Sub frmFeedbackEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only privileges that have a CLASS_NAME are offered as modules, sorted by name. Only the
        ' names go into the combo box.
        Dim sql As String = "SELECT * FROM S_PRIVILEGE WHERE CLASS_NAME IS NOT NULL ORDER BY PRIVILEGE_NAME"
        Dim dsPrivilege As DataSet = TMS.GUI.LogixConnector.UIProxy.ExecuteQuery("CommonBiz", "GetDataBySql", sql)
        For Each dr As DataRow In dsPrivilege.Tables(0).Rows
            edtModel.Properties.Items.Add(dr("PRIVILEGE_NAME").ToString)
        Next
        iniDs()
        ' New mode shows only the submit button, hides Panel1 and fixes the window size.
        If id = "" Then
            getNewData()
            btnSubmit.Visible = True
            Panel1.Visible = False
            Me.Size = New Size(534, 688)
            Me.MaximizeBox = False
        Else
            getData()
            ' The values compared here are the strings copied from the server's detail object in
            ' getData. Each visible action button is placed at the same point, (450, 623).
            If ds.Tables("D_FEEDBACK").Rows(0)("STATUS") = "已提交" Then
                If ds.Tables("D_FEEDBACK").Rows(0)("CREATE_BY") = TMS.Model.UserInfo.userName Then
                    btnCancel.Visible = True
                    btnCancel.Location = New Point(450, 623)
                End If
                If isAdmin Then
                    btnDo.Visible = True
                    btnDo.Location = New Point(450, 623)
                End If
            End If
            If ds.Tables("D_FEEDBACK").Rows(0)("STATUS") = "处理中" AndAlso isAdmin Then
                btnFinish.Visible = True
                btnFinish.Location = New Point(450, 623)
            End If
            ' Both the creator and an admin get the same close button.
            If ds.Tables("D_FEEDBACK").Rows(0)("STATUS") = "已处理" Then
                If ds.Tables("D_FEEDBACK").Rows(0)("CREATE_BY") = TMS.Model.UserInfo.userName Then
                    btnClose.Visible = True
                    btnClose.Location = New Point(450, 623)
                End If
                If isAdmin Then
                    btnClose.Visible = True
                    btnClose.Location = New Point(450, 623)
                End If
            End If
            ' For a closed record, Panel1 is hidden and pnl2 is enlarged into the freed space.
            If ds.Tables("D_FEEDBACK").Rows(0)("STATUS") = "已关闭" Then
                Panel1.Visible = False
                pnl2.Size = New Size(542, 640)
            End If

            ' Existing feedback cannot be edited. Hiding btnPic1 means pnl1 only ever holds the
            ' pictures downloaded by getData.
            edtType.Properties.ReadOnly = True
            edtModel.Properties.ReadOnly = True
            edtDesc.Properties.ReadOnly = True
            edtPhone.Properties.ReadOnly = True
            btnPic1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Columns added by name alone default to the String type, so PIC_NO and all other values are
    ''' stored as text. PIC and PIC2 hold base64 JPEG attachments for a new feedback entry and for a
    ''' reply, respectively.
    ''' </summary>
    Private Sub iniDs()
        Dim dt As New DataTable
        dt.TableName = "D_FEEDBACK"
        dt.Columns.Add("ID")
        dt.Columns.Add("TYPE")
        dt.Columns.Add("MODEL_NAME")
        dt.Columns.Add("QUES_DESC")
        dt.Columns.Add("CREATE_BY")
        dt.Columns.Add("CREATE_DATE")
        dt.Columns.Add("GROUP_ID")
        dt.Columns.Add("STATUS")
        dt.Columns.Add("PHONE")
        dt.Columns.Add("PIC_NO")
        dt.Columns.Add("FINISH_BY")
        dt.Columns.Add("FINISH_DATE")
        ds.Tables.Add(dt)
        Dim dt1 As New DataTable
        dt1.TableName = "D_FEEDBACK_DIA"
        dt1.Columns.Add("ID")
        dt1.Columns.Add("FEEDBACK_ID")
        dt1.Columns.Add("CREATE_BY")
        dt1.Columns.Add("CREATE_DATE")
        dt1.Columns.Add("CONTENT")
        dt1.Columns.Add("PIC_NO")
        ds.Tables.Add(dt1)
        Dim dt2 As New DataTable
        dt2.TableName = "PIC"
        dt2.Columns.Add("SEQ_NO")
        dt2.Columns.Add("BASE64_STR")
        ds.Tables.Add(dt2)
        Dim dt3 As New DataTable
        dt3.TableName = "PIC2"
        dt3.Columns.Add("SEQ_NO")
        dt3.Columns.Add("BASE64_STR")
        ds.Tables.Add(dt3)
        BindFields(Me, ds)
    End Sub

    ''' <summary>
    ''' Adds the single D_FEEDBACK row. btnSubmit_Click later writes PIC_NO into Rows(0), so this
    ''' row must exist before submitting.
    ''' </summary>
    Private Sub getNewData()
        Dim dr As DataRow = ds.Tables("D_FEEDBACK").NewRow
        dr.Item("CREATE_BY") = TMS.Model.UserInfo.userName
        dr.Item("GROUP_ID") = groupId
        ds.Tables("D_FEEDBACK").Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Sends a GET to getFeedbackDetail, which should return a JSON object with a "detail" object
    ''' and a "dia" array. Every key read below must be present: JObject.Item returns Nothing for a
    ''' missing key, and the ToString call then throws.
    ''' </summary>
    Private Sub getData()
        Dim url As New Uri(apiUrl & "?fun=getFeedbackDetail&id=" & id)
        Dim request As HttpWebRequest = DirectCast(WebRequest.CreateDefault(url), HttpWebRequest)
        request.Method = "GET"
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim responseStream As Stream = response.GetResponseStream()
        Dim sr As New StreamReader(responseStream)
        Dim responseString As String = sr.ReadToEnd()
        response.Close()
        Dim data = DirectCast(JsonConvert.DeserializeObject(responseString), Linq.JObject)
        Dim detail = DirectCast(data.GetValue("detail"), Linq.JObject)
        Dim dr As DataRow = ds.Tables("D_FEEDBACK").NewRow
        dr.Item("ID") = detail.Item("ID").ToString
        dr.Item("TYPE") = detail.Item("TYPE").ToString
        dr.Item("MODEL_NAME") = detail.Item("MODEL_NAME").ToString
        dr.Item("QUES_DESC") = detail.Item("QUES_DESC").ToString
        dr.Item("CREATE_BY") = detail.Item("CREATE_BY").ToString
        dr.Item("CREATE_DATE") = detail.Item("CREATE_DATE").ToString
        dr.Item("GROUP_ID") = detail.Item("GROUP_ID").ToString
        dr.Item("STATUS") = detail.Item("STATUS").ToString
        dr.Item("PHONE") = detail.Item("PHONE").ToString
        dr.Item("PIC_NO") = detail.Item("PIC_NO").ToString
        dr.Item("FINISH_BY") = detail.Item("FINISH_BY").ToString
        dr.Item("FINISH_DATE") = detail.Item("FINISH_DATE").ToString
        ds.Tables("D_FEEDBACK").Rows.Add(dr)
        ' PIC_NO is text and is converted to Integer implicitly, so a non-numeric value throws. A
        ' value of 0 skips the loop entirely.
        Dim picNo As Integer = ds.Tables("D_FEEDBACK").Rows(0)("PIC_NO")
        ' Pictures are laid out in two columns, at x = 3 and x = 184 + 9 = 193, with each row 154
        ' + 3 = 157 pixels lower. For example, pictures 1 to 3 land at (3,3), (193,3) and (3,160).
        Dim picW As Integer = 184
        Dim picH As Integer = 154
        Dim controlX As Integer = 3
        Dim controlY As Integer = 3
        For i As Integer = 0 To picNo - 1
            Dim pic As New PictureEdit
            pic.Size = New Size(picW, picH)
            pic.Location = New Point(controlX, controlY)
            pic.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
            ' Each picture is downloaded only when its Temp file is missing. After that, the
            ' cached file is reused even if the server image changes under the same name.
            Dim picPath As String = GetTempPicPath("feedback_" & id & "_" & i + 1 & ".jpg")
            If Not File.Exists(picPath) Then
                url = New Uri(feedbackPicUrl & id & "_" & i + 1 & ".jpg")
                request = DirectCast(WebRequest.CreateDefault(url), HttpWebRequest)
                request.Method = "GET"
                response = DirectCast(request.GetResponse(), HttpWebResponse)
                responseStream = response.GetResponseStream()
                Dim bmp As New Bitmap(responseStream)
                bmp.Save(picPath)
                bmp.Dispose()
                response.Close()
            End If
            ' Image.FromStream needs its stream to stay open for the life of the image. Copying
            ' into a new Bitmap lets the stream close, so the file is not locked when picClick
            ' opens it.
            Dim fs = New FileStream(picPath, FileMode.Open, FileAccess.Read)
            Using img = Image.FromStream(fs)
                pic.Image = New Bitmap(img)
            End Using
            fs.Close()
            ' picClick reads the file path from Tag.
            pic.Tag = picPath
            AddHandler pic.DoubleClick, AddressOf picClick
            pnl1.Controls.Add(pic)

            If controlX = 3 Then
                controlX = picW + 9
            Else
                controlX = 3
                controlY = controlY + picH + 3
            End If
        Next

        ' Each dialogue entry stacks vertically: a 20 px header, a content label whose height fits
        ' its text, optional thumbnails, and a 20 px spacer.
        Dim dia = DirectCast(data.GetValue("dia"), Linq.JArray)
        picW = 119
        picH = 90
        controlX = 6
        controlY = 6
        For Each item As Linq.JObject In dia
            Dim drDia As DataRow = ds.Tables("D_FEEDBACK_DIA").NewRow
            drDia.Item("ID") = item.Item("ID").ToString
            drDia.Item("FEEDBACK_ID") = item.Item("FEEDBACK_ID").ToString
            drDia.Item("CREATE_BY") = item.Item("CREATE_BY").ToString
            drDia.Item("CREATE_DATE") = item.Item("CREATE_DATE").ToString
            drDia.Item("CONTENT") = item.Item("CONTENT").ToString
            drDia.Item("PIC_NO") = item.Item("PIC_NO").ToString
            ds.Tables("D_FEEDBACK_DIA").Rows.Add(drDia)

            Dim lblHeader As New System.Windows.Forms.Label
            lblHeader.Size = New Size(500, 20)
            lblHeader.Location = New Point(controlX, controlY)
            lblHeader.Text = drDia.Item("CREATE_BY").ToString & " " & drDia.Item("CREATE_DATE").ToString & "："
            ' Messages written by the current user are green; everyone else's are blue.
            If drDia.Item("CREATE_BY").ToString = TMS.Model.UserInfo.userName Then
                lblHeader.ForeColor = Color.Green
            Else
                lblHeader.ForeColor = Color.Blue
            End If
            pnl2.Controls.Add(lblHeader)
            controlY = controlY + 20

            Dim lblContent As New LabelControl
            lblContent.Size = New Size(500, 20)
            lblContent.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
            lblContent.Location = New Point(controlX, controlY)
            lblContent.Text = drDia.Item("CONTENT").ToString
            If drDia.Item("CREATE_BY").ToString = TMS.Model.UserInfo.userName Then
                lblContent.ForeColor = Color.Green
            Else
                lblContent.ForeColor = Color.Blue
            End If
            pnl2.Controls.Add(lblContent)
            ' The label's height is read after its text is set and the label is added, so
            ' multi-line content pushes the following controls further down.
            controlY = controlY + lblContent.Size.Height + 8

            ' PIC_NO is compared as text, so only the exact string "0" skips the thumbnails.
            If drDia.Item("PIC_NO").ToString <> "0" Then
                For i As Integer = 0 To CInt(drDia.Item("PIC_NO")) - 1
                    Dim pic As New PictureEdit
                    pic.Size = New Size(picW, picH)
                    pic.Location = New Point(controlX, controlY)
                    pic.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
                    Dim picPath As String = GetTempPicPath("feedbackDia_" & drDia.Item("ID").ToString & "_" & i + 1 & ".jpg")
                    If Not File.Exists(picPath) Then
                        url = New Uri(feedbackDiaPicUrl & drDia.Item("ID").ToString & "_" & i + 1 & ".jpg")
                        request = DirectCast(WebRequest.CreateDefault(url), HttpWebRequest)
                        request.Method = "GET"
                        response = DirectCast(request.GetResponse(), HttpWebResponse)
                        responseStream = response.GetResponseStream()
                        Dim bmp As New Bitmap(responseStream)
                        bmp.Save(picPath)
                        bmp.Dispose()
                        response.Close()
                    End If
                    Dim fs = New FileStream(picPath, FileMode.Open, FileAccess.Read)
                    Using img = Image.FromStream(fs)
                        pic.Image = New Bitmap(img)
                    End Using
                    fs.Close()
                    pic.Tag = picPath
                    AddHandler pic.DoubleClick, AddressOf picClick
                    pnl2.Controls.Add(pic)

                    ' Columns sit at x = 6, 127, 248 and 369, each 119 + 2 pixels apart, so a row
                    ' holds four thumbnails before wrapping. For example, with five pictures the
                    ' fifth lands at x = 6, 92 pixels lower.
                    If controlX <> 369 Then
                        controlX = controlX + picW + 2
                    Else
                        controlX = 6
                        controlY = controlY + picH + 2
                    End If
                Next
                ' If the last row was partly filled, y still has to move below it. A full row has
                ' already advanced y during the wrap.
                If controlX <> 6 Then
                    controlY = controlY + picH + 2
                End If
                controlX = 6
            End If
            Dim lblSpacer As New System.Windows.Forms.Label
            lblSpacer.Size = New Size(500, 20)
            lblSpacer.Location = New Point(controlX, controlY)
            pnl2.Controls.Add(lblSpacer)
            controlY = controlY + 20
        Next
    End Sub

    ''' <summary>
    ''' Resolves fileName under StartupPath\Temp. It throws IOException when the resolved path falls
    ''' outside that folder, for example when a name contains "..".
    ''' </summary>
    Private Function GetTempPicPath(fileName As String) As String
        Dim baseDir As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "Temp"))
        Dim fullPath As String = Path.GetFullPath(Path.Combine(baseDir, fileName))
        ' The prefix includes a trailing separator, so a sibling folder such as "Temp2" does not
        ' pass. The comparison ignores case.
        If Not fullPath.StartsWith(baseDir.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Invalid picture file name: " & fileName)
        End If
        Return fullPath
    End Function

    ''' <summary>
    ''' Opens the file in Tag with the shell's default program. That is the user's own file for
    ''' newly chosen pictures, or the cached Temp copy for downloaded ones.
    ''' </summary>
    Private Sub picClick(sender As Object, e As EventArgs)
        Dim pic As PictureEdit = CType(sender, PictureEdit)
        Process.Start(pic.Tag)
    End Sub

    ''' <summary>
    ''' Each selection replaces the previous one, because the panel is cleared first. It uses the
    ''' same two-column layout as the feedback pictures in getData.
    ''' </summary>
    Private Sub btnPic1_Click(sender As Object, e As EventArgs) Handles btnPic1.Click
        Dim dialog As New OpenFileDialog()
        dialog.Multiselect = True
        dialog.Filter = "图片|*.jpg;*.jpeg;*.png;*.bmp;"
        Dim picW As Integer = 184
        Dim picH As Integer = 154
        Dim controlX As Integer = 3
        Dim controlY As Integer = 3
        If dialog.ShowDialog() = DialogResult.OK Then
            pnl1.Controls.Clear()
            For Each picPath As String In dialog.FileNames
                Dim pic As New PictureEdit
                pic.Size = New Size(picW, picH)
                pic.Location = New Point(controlX, controlY)
                pic.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
                ' Copying the image keeps the user's file unlocked once the stream closes.
                Dim fs = New FileStream(picPath, FileMode.Open, FileAccess.Read)
                Using img = Image.FromStream(fs)
                    pic.Image = New Bitmap(img)
                End Using
                fs.Close()
                pic.Tag = picPath
                AddHandler pic.DoubleClick, AddressOf picClick
                pnl1.Controls.Add(pic)

                If controlX = 3 Then
                    controlX = picW + 9
                Else
                    controlX = 3
                    controlY = controlY + picH + 3
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks that the three required fields are filled, encodes every pnl1 picture into the PIC
    ''' table, sets PIC_NO, and posts the whole DataSet to addFeedback.
    ''' </summary>
    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        If edtType.Text = "" Then
            MessageBox.Show("类型必填")
            Exit Sub
        End If
        If edtModel.Text = "" Then
            MessageBox.Show("模块必填")
            Exit Sub
        End If
        If edtDesc.Text = "" Then
            MessageBox.Show("详细描述必填")
            Exit Sub
        End If

        ' DirectCast assumes every control in pnl1 is a PictureEdit, which btnPic1_Click
        ' guarantees.
        If pnl1.Controls.Count <> 0 Then
            For index As Integer = 0 To pnl1.Controls.Count - 1
                Dim pic As PictureEdit = DirectCast(pnl1.Controls(index), PictureEdit)

                Dim streamImg As MemoryStream = New System.IO.MemoryStream()
                ' Redrawing into a new Bitmap and saving it as JPEG turns PNG and BMP files into
                ' JPEG as well.
                Dim bmp As System.Drawing.Bitmap = New System.Drawing.Bitmap(pic.Image)
                bmp.Save(streamImg, ImageFormat.Jpeg)
                bmp.Dispose()

                Dim dr As DataRow = ds.Tables("PIC").NewRow
                ' Numbering starts at 1, matching the _1, _2 suffixes that getData downloads.
                dr.Item("SEQ_NO") = index + 1
                dr.Item("BASE64_STR") = Convert.ToBase64String(streamImg.ToArray())
                ds.Tables("PIC").Rows.Add(dr)
            Next
        End If
        ' Written even with no pictures, so the server receives 0.
        ds.Tables("D_FEEDBACK").Rows(0).Item("PIC_NO") = pnl1.Controls.Count

        Dim settings As JsonSerializerSettings = New JsonSerializerSettings()
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        ' Newtonsoft writes each table as a property named after the table, holding an array of
        ' row objects.
        Dim jsonStr = JsonConvert.SerializeObject(ds, settings)

        Dim uri As String = apiUrl & "?fun=addFeedback"
        Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(jsonStr)
        request.Method = "POST"
        ' The body is the raw JSON text, not key=value pairs.
        request.ContentType = "application/x-www-form-urlencoded"
        ' The length is counted in UTF-8 bytes, which is what the stream is given.
        request.ContentLength = byteArray.Length

        Dim dataStream As Stream = request.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        ' GetResponse throws WebException on an error status. In that case DialogResult is never
        ' set and the dialog stays open.
        Dim response As HttpWebResponse = request.GetResponse()
        Dim reader = New StreamReader(response.GetResponseStream())
        Dim responseString As String = reader.ReadToEnd()
        response.Close()
        dataStream.Close()

        ' The reply must be a JSON object with an "id" key; otherwise this line throws.
        Dim data = DirectCast(JsonConvert.DeserializeObject(responseString), Linq.JObject)
        Dim newId As String = data("id").ToString
        ' Setting DialogResult closes the modal dialog and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Reply attachments go into pnl3 in two columns, at x = 3 and x = 121 + 6 = 127, with each row
    ''' 82 + 3 pixels lower.
    ''' </summary>
    Private Sub btnPic2_Click(sender As Object, e As EventArgs) Handles btnPic2.Click
        Dim dialog As New OpenFileDialog()
        dialog.Multiselect = True
        dialog.Filter = "图片|*.jpg;*.jpeg;*.png;*.bmp;"
        Dim picW As Integer = 121
        Dim picH As Integer = 82
        Dim controlX As Integer = 3
        Dim controlY As Integer = 3
        If dialog.ShowDialog() = DialogResult.OK Then
            pnl3.Controls.Clear()
            For Each picPath As String In dialog.FileNames
                Dim pic As New PictureEdit
                pic.Size = New Size(picW, picH)
                pic.Location = New Point(controlX, controlY)
                pic.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
                Dim fs = New FileStream(picPath, FileMode.Open, FileAccess.Read)
                Using img = Image.FromStream(fs)
                    pic.Image = New Bitmap(img)
                End Using
                fs.Close()
                pic.Tag = picPath
                AddHandler pic.DoubleClick, AddressOf picClick
                pnl3.Controls.Add(pic)

                If controlX = 3 Then
                    controlX = picW + 6
                Else
                    controlX = 3
                    controlY = controlY + picH + 3
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Posts a new message to addDia. The body carries the D_FEEDBACK row loaded by getData, the
    ''' PIC2 images, and one new dialogue row.
    ''' </summary>
    Private Sub btnRes_Click(sender As Object, e As EventArgs) Handles btnRes.Click
        If edtContent.Text = "" Then
            MessageBox.Show("留言必填")
            Exit Sub
        End If

        If pnl3.Controls.Count <> 0 Then
            For index As Integer = 0 To pnl3.Controls.Count - 1
                Dim pic As PictureEdit = DirectCast(pnl3.Controls(index), PictureEdit)

                Dim streamImg As MemoryStream = New System.IO.MemoryStream()
                Dim bmp As System.Drawing.Bitmap = New System.Drawing.Bitmap(pic.Image)
                bmp.Save(streamImg, ImageFormat.Jpeg)
                bmp.Dispose()

                Dim dr As DataRow = ds.Tables("PIC2").NewRow
                dr.Item("SEQ_NO") = index + 1
                dr.Item("BASE64_STR") = Convert.ToBase64String(streamImg.ToArray())
                ds.Tables("PIC2").Rows.Add(dr)
            Next
        End If

        ' The thread loaded by getData is discarded here so that the posted dataset carries only
        ' the new message. ID and CREATE_DATE stay empty.
        ds.Tables("D_FEEDBACK_DIA").Clear()
        Dim drDia As DataRow = ds.Tables("D_FEEDBACK_DIA").NewRow
        drDia.Item("FEEDBACK_ID") = id
        drDia.Item("CREATE_BY") = TMS.Model.UserInfo.userName
        drDia.Item("CONTENT") = edtContent.Text
        drDia.Item("PIC_NO") = pnl3.Controls.Count
        ds.Tables("D_FEEDBACK_DIA").Rows.Add(drDia)

        Dim settings As JsonSerializerSettings = New JsonSerializerSettings()
        settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
        Dim jsonStr = JsonConvert.SerializeObject(ds, settings)

        Dim uri As String = apiUrl & "?fun=addDia"
        Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(jsonStr)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        request.ContentLength = byteArray.Length

        Dim dataStream As Stream = request.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        Dim response As HttpWebResponse = request.GetResponse()
        Dim reader = New StreamReader(response.GetResponseStream())
        Dim responseString As String = reader.ReadToEnd()
        response.Close()
        dataStream.Close()

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Cancel, close, do and finish all send a POST with an empty body (ContentLength 0). The
    ''' feedback ID travels in the query string.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If MessageBox.Show("确定撤销事件吗?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

            Dim uri As String = apiUrl & "?fun=cancelFeedback&id=" & id
            Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
            Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes("")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = byteArray.Length

            Dim dataStream As Stream = request.GetRequestStream()
            dataStream.Write(byteArray, 0, byteArray.Length)
            Dim response As HttpWebResponse = request.GetResponse()
            Dim reader = New StreamReader(response.GetResponseStream())
            Dim responseString As String = reader.ReadToEnd()
            response.Close()
            dataStream.Close()

            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Offered to the creator or an admin once the record reaches the handled status.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        If MessageBox.Show("确定关闭事件吗?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

            Dim uri As String = apiUrl & "?fun=closeFeedback&id=" & id
            Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
            Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes("")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = byteArray.Length

            Dim dataStream As Stream = request.GetRequestStream()
            dataStream.Write(byteArray, 0, byteArray.Length)
            Dim response As HttpWebResponse = request.GetResponse()
            Dim reader = New StreamReader(response.GetResponseStream())
            Dim responseString As String = reader.ReadToEnd()
            response.Close()
            dataStream.Close()

            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other actions, this one keeps the form open and updates it in place. Only
    ''' edtStatus changes; the STATUS value in ds stays as loaded.
    ''' </summary>
    Private Sub btnDo_Click(sender As Object, e As EventArgs) Handles btnDo.Click
        If MessageBox.Show("状态将改为处理中，确定吗?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

            Dim uri As String = apiUrl & "?fun=doFeedback&id=" & id
            Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
            Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes("")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = byteArray.Length

            Dim dataStream As Stream = request.GetRequestStream()
            dataStream.Write(byteArray, 0, byteArray.Length)
            Dim response As HttpWebResponse = request.GetResponse()
            Dim reader = New StreamReader(response.GetResponseStream())
            Dim responseString As String = reader.ReadToEnd()
            response.Close()
            dataStream.Close()

            ' btnFinish replaces btnDo at the same spot, so the next step is available without
            ' reopening the form.
            edtStatus.Text = "处理中"
            btnDo.Visible = False
            btnFinish.Visible = True
            btnFinish.Location = New Point(450, 623)
        End If
    End Sub

    Private Sub btnFinish_Click(sender As Object, e As EventArgs) Handles btnFinish.Click
        If MessageBox.Show("状态将改为已处理，确定吗?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

            ' The current user is sent as the finisher through the query string.
            Dim uri As String = apiUrl & "?fun=finishFeedback&id=" & id & "&finishBy=" & TMS.Model.UserInfo.userName
            Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
            Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes("")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = byteArray.Length

            Dim dataStream As Stream = request.GetRequestStream()
            dataStream.Write(byteArray, 0, byteArray.Length)
            Dim response As HttpWebResponse = request.GetResponse()
            Dim reader = New StreamReader(response.GetResponseStream())
            Dim responseString As String = reader.ReadToEnd()
            response.Close()
            dataStream.Close()

            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
