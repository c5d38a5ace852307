Namespace My.Resources
    Friend Module Resources
        ''' <summary>
        ''' The cursor of the pickers (a blank placeholder: its art is missing).
        ''' </summary>
        Friend ReadOnly Property _12() As Byte()
            Get
                Dim ms As New System.IO.MemoryStream
                GetType(Resources).Assembly.GetManifestResourceStream("12.cur").CopyTo(ms)
                Return ms.ToArray()
            End Get
        End Property
    End Module
End Namespace
