Namespace My.Resources
    ''' <summary>
    ''' The project's own images, embedded in the assembly. ErrorLogon.png is a blank placeholder.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property ErrorLogon As Bitmap
            Get
                Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("ErrorLogon.png"))
            End Get
        End Property
    End Module
End Namespace
