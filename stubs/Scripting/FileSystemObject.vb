' Stand-in for the Windows Scripting Runtime (a COM component, not to be had here): only the
' members that zhucexinxi calls. With no drive letters, every drive is the file system at "/".

Public Class FileSystemObject
    Public Function GetDrive(ByVal DriveSpec As String) As Drive
        Return New Drive()
    End Function
End Class

Public Class Drive
    Private Declare Function statvfs Lib "libc" (ByVal path As String, ByVal buf As Byte()) As Integer

    ''' <summary>
    ''' The low 32 bits of the file-system id that statvfs(3) gives for "/".
    ''' </summary>
    Public ReadOnly Property SerialNumber As Integer
        Get
            Dim buf(127) As Byte
            statvfs("/", buf)
            ' f_fsid follows eight 64-bit fields in struct statvfs.
            Return BitConverter.ToInt32(buf, 64)
        End Get
    End Property
End Class
