' Stand-in, compiled only when not building on Windows: under Mono on Linux the Visual Basic
' run-time's My.Computer.FileSystem.GetDriveInfo("C:\") throws "The drive name does not exist".
' GetDriveInfo here answers for this machine's root drive; the disk size it gives is real.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As FileSystemDiDisco
            Get
                Return New FileSystemDiDisco
            End Get
        End Property
    End Class

    Friend Class FileSystemDiDisco
        Public Function GetDriveInfo(ByVal drive As String) As System.IO.DriveInfo
            Return New System.IO.DriveInfo("/")
        End Function
    End Class
End Namespace
