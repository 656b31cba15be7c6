' The start: does the host client's part and no more. The host logs the user in, keeps a Temp
' folder beside the program for downloaded pictures, and shows the module's screen in a window.
Imports System.IO

Public Module Program
    Sub Main(args As String())
        Application.Run(OpenWindow(args(0)))
    End Sub

    ''' <summary>Logs userName in and returns the window holding the feedback screen.</summary>
    Public Function OpenWindow(userName As String) As Form
        TMS.Model.UserInfo.userName = userName
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Temp"))
        Dim window As New Form With {.Text = "问题反馈", .Size = New Size(960, 640)}
        window.Controls.Add(New QUANEREL.FeedBack.ucFeedBack With {.Dock = DockStyle.Fill})
        Return window
    End Function
End Module
