Partial Module MVUtilities

    ''' <summary>
    ''' Builds the register map: every data frame of ActiveTemplate/ActiveData through fill_record.
    ''' </summary>
    Public Sub init_constants()
    End Sub

End Module
