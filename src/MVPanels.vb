Partial Module MVUtilities

    ''' <summary>
    ''' Creates, once, the relay and I/O control arrays of the Configure screen.
    ''' </summary>
    Public Sub build_panels()
    End Sub

End Module
