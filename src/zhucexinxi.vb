Imports Scripting
Public Class zhucexinxi 'MS+机器码
    ''' <summary>
    ''' Takes the C: drive's volume serial number as hex and appends "MS"; a serial of 1234 gives
    ''' "4D2MS".
    ''' </summary>
    Public Function jiqima() As String
        Dim fs = New FileSystemObject
        Dim d As Drive
        Dim s As String
        s = "C:"
        d = fs.GetDrive(s)
        Return Hex(d.SerialNumber) + "MS"
    End Function
    ''' <summary>
    ''' Hashes the same hex serial with "MStianao" appended and returns that hash as hex.
    ''' </summary>
    Public Function zhucema() As String
        Dim fs = New FileSystemObject
        Dim d As Drive
        Dim s As String
        s = "C:"
        d = fs.GetDrive(s)
        Dim q As String
        q = Hex(d.SerialNumber) + "MStianao"
        Return Hex(q.GetHashCode)
    End Function
End Class
