''' <summary>
''' Entry point: runs access_data_write once, then returns.
''' </summary>
Module Program
    Sub Main()
        access_data_write()
    End Sub
End Module
