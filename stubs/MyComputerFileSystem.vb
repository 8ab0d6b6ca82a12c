' Stand-in for My.Computer.FileSystem.GetDriveInfo: Mono's DriveInfo knows only mount points such
' as "/", so the real member throws for "C:\". This partial of the compiler's My.MyComputer
' shadows FileSystem and gives the drive info of this machine's root drive for a drive letter.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New FileSystemRadice
    End Class

    Friend Class FileSystemRadice
        Public Function GetDriveInfo(ByVal drive As String) As System.IO.DriveInfo
            Return New System.IO.DriveInfo("/")
        End Function
    End Class
End Namespace
