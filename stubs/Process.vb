' Stand-in for Process.Start(document): under this Mono the shell execute throws Win32Exception
' "Access denied" for a file that is no program. In the program's namespace it takes that call and
' hands the file to the desktop's opener, xdg-open, with the path's backslashes turned to "/".
Namespace WindowsApplication1
    Public Class Process
        Public Shared Function Start(ByVal fileName As String) As System.Diagnostics.Process
            Return System.Diagnostics.Process.Start("xdg-open", """" & fileName.Replace("\", "/") & """")
        End Function
    End Class
End Namespace
