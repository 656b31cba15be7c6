' Stand-in for the system's shell-execute (System.Diagnostics.Process.Start with a document) as the
' feedback module uses it to view a screenshot. Debian's mono 6.8 does not hand a file that can't be
' run on to xdg-open and answers "Access denied", so this hands the file to xdg-open itself. Being in
' the module's own namespace, it is found before the project-wide System.Diagnostics import.
Namespace Global.QUANEREL.FeedBack
    Public Class Process
        ''' <summary>Opens fileName with the desktop's viewer for it.</summary>
        Public Shared Function Start(fileName As String) As System.Diagnostics.Process
            Return System.Diagnostics.Process.Start("xdg-open", """" & fileName & """")
        End Function
    End Class
End Namespace
