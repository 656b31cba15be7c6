' Stand-in for the feedback platform server: api5.php?fun=NAME over the MariaDB tables of
' schema.sql, and the folder of uploaded pictures, on localhost (App.config names both).
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Text
Imports MySqlConnector
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module Program
    Private ReadOnly connectionString As String = ConfigurationManager.ConnectionStrings("Feedback").ConnectionString
    Private ReadOnly pictureDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PictureDir"))
    Private ReadOnly settings As New JsonSerializerSettings With {.DateFormatString = "yyyy-MM-dd HH:mm:ss"}

    Sub Main()
        Directory.CreateDirectory(pictureDir)
        Dim listener As New HttpListener
        listener.Prefixes.Add(ConfigurationManager.AppSettings("Prefix"))
        listener.Start()
        Console.WriteLine("Listening on " & ConfigurationManager.AppSettings("Prefix"))
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex)
                context.Response.StatusCode = 500
                Write(context, Encoding.UTF8.GetBytes(ex.Message))
            End Try
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim request = context.Request
        If Not request.Url.AbsolutePath.EndsWith("api5.php") Then
            Dim file = Path.Combine(pictureDir, Path.GetFileName(request.Url.AbsolutePath))
            If Not IO.File.Exists(file) Then
                context.Response.StatusCode = 404
                context.Response.Close()
                Return
            End If
            context.Response.ContentType = "image/jpeg"
            Write(context, IO.File.ReadAllBytes(file))
            Return
        End If

        Dim args = ParseQuery(request.RawUrl)
        Dim body = New StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd()
        Dim id = If(args.ContainsKey("id"), args("id"), "")
        Dim result As Object = New With {.id = id}
        Select Case args("fun")
            Case "getGroup"
                result = New With {.group = Query("SELECT ID, GROUP_NAME FROM T_GROUP ORDER BY ID")}
            Case "getFeedback"
                ' slimit is the client's own SQL condition, appended as given.
                Dim sql = "SELECT D_FEEDBACK.*, (SELECT GROUP_NAME FROM T_GROUP WHERE T_GROUP.ID=D_FEEDBACK.GROUP_ID) AS GROUP_NAME, " &
                    "(CASE (SELECT COUNT(*) FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=D_FEEDBACK.ID) WHEN 0 THEN '否' ELSE " &
                    "(SELECT CASE WHEN CREATE_BY=@p0 THEN '否' ELSE '是' END FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=D_FEEDBACK.ID ORDER BY ID DESC LIMIT 1) END) AS B_RES " &
                    "FROM D_FEEDBACK WHERE 1=1 " & args("slimit") & " ORDER BY ID DESC"
                Dim list As DataTable
                Try
                    list = Query(sql, args("createBy"))
                Catch ex As MySqlException
                    ' A condition the database refuses selects nothing, as the platform's script does.
                    list = New DataTable
                End Try
                result = New With {list}
            Case "getFeedbackDetail"
                result = New With {
                    .detail = JArray.FromObject(Query("SELECT * FROM D_FEEDBACK WHERE ID=@p0", id))(0),
                    .dia = Query("SELECT * FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=@p0 ORDER BY ID", id)}
            Case "addFeedback"
                Dim ds = JObject.Parse(body)
                Dim row = ds("D_FEEDBACK")(0)
                Dim newId = Execute("INSERT INTO D_FEEDBACK (TYPE, MODEL_NAME, QUES_DESC, CREATE_BY, CREATE_DATE, GROUP_ID, STATUS, PHONE, PIC_NO) " &
                    "VALUES (@p0, @p1, @p2, @p3, NOW(), @p4, '已提交', @p5, @p6)",
                    row("TYPE").ToString(), row("MODEL_NAME").ToString(), row("QUES_DESC").ToString(), row("CREATE_BY").ToString(),
                    CInt(Val(row("GROUP_ID").ToString())), row("PHONE").ToString(), CInt(Val(row("PIC_NO").ToString())))
                SavePictures(ds("PIC"), "feedback_" & newId)
                result = New With {.id = newId}
            Case "addDia"
                Dim ds = JObject.Parse(body)
                Dim row = ds("D_FEEDBACK_DIA")(0)
                Dim newId = Execute("INSERT INTO D_FEEDBACK_DIA (FEEDBACK_ID, CREATE_BY, CREATE_DATE, CONTENT, PIC_NO) VALUES (@p0, @p1, NOW(), @p2, @p3)",
                    CInt(Val(row("FEEDBACK_ID").ToString())), row("CREATE_BY").ToString(), row("CONTENT").ToString(), CInt(Val(row("PIC_NO").ToString())))
                SavePictures(ds("PIC2"), "feedbackDia_" & newId)
                result = New With {.id = newId}
            Case "cancelFeedback"
                Execute("DELETE FROM D_FEEDBACK_DIA WHERE FEEDBACK_ID=@p0", id)
                Execute("DELETE FROM D_FEEDBACK WHERE ID=@p0", id)
            Case "doFeedback"
                Execute("UPDATE D_FEEDBACK SET STATUS='处理中' WHERE ID=@p0", id)
            Case "finishFeedback"
                Execute("UPDATE D_FEEDBACK SET STATUS='已处理', FINISH_BY=@p1, FINISH_DATE=NOW() WHERE ID=@p0", id, args("finishBy"))
            Case "closeFeedback"
                Execute("UPDATE D_FEEDBACK SET STATUS='已关闭' WHERE ID=@p0", id)
            Case Else
                Throw New ArgumentException("unknown fun " & args("fun"))
        End Select
        context.Response.ContentType = "application/json; charset=utf-8"
        Write(context, Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(result, settings)))
    End Sub

    ''' <summary>The query string's names and values, percent-decoded as UTF-8.</summary>
    Private Function ParseQuery(rawUrl As String) As Dictionary(Of String, String)
        Dim args As New Dictionary(Of String, String)
        Dim start = rawUrl.IndexOf("?"c)
        If start < 0 Then Return args
        For Each pair In rawUrl.Substring(start + 1).Split("&"c)
            Dim parts = pair.Split({"="c}, 2)
            args(Uri.UnescapeDataString(parts(0))) = If(parts.Length > 1, Uri.UnescapeDataString(parts(1)), "")
        Next
        Return args
    End Function

    Private Sub SavePictures(rows As JToken, prefix As String)
        For Each picture In rows
            IO.File.WriteAllBytes(Path.Combine(pictureDir, prefix & "_" & CInt(Val(picture("SEQ_NO").ToString())) & ".jpg"),
                                  Convert.FromBase64String(picture("BASE64_STR").ToString()))
        Next
    End Sub

    Private Function Command(conn As MySqlConnection, sql As String, args() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, conn)
        For i = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
        conn.Open()
        Return cmd
    End Function

    Private Function Query(sql As String, ParamArray args() As Object) As DataTable
        Using conn As New MySqlConnection(connectionString)
            Dim table As New DataTable
            table.Load(Command(conn, sql, args).ExecuteReader())
            Return table
        End Using
    End Function

    Private Function Execute(sql As String, ParamArray args() As Object) As Long
        Using conn As New MySqlConnection(connectionString)
            Dim cmd = Command(conn, sql, args)
            cmd.ExecuteNonQuery()
            Return cmd.LastInsertedId
        End Using
    End Function

    Private Sub Write(context As HttpListenerContext, bytes As Byte())
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub
End Module
