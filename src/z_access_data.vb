''' <summary>
''' Appends one usage record per call to a text file in a shared folder. The write is skipped when
''' the folder cannot be found, and any write failure is reported only on the console.
''' </summary>
Module z_access_data
    Public Sub access_data_write()
        If System.IO.Directory.Exists("\\fileserver.example\Exact\sp_tool_open\sp_tool_data\") Then
            Try
                ' Append mode keeps earlier records and creates the file if it is missing.
                Using ACCESS_SW As New System.IO.StreamWriter("\\fileserver.example\Exact\sp_tool_open\sp_tool_data\Exact_access.txt", True, System.Text.Encoding.Default)
                    ' Each record is comma-separated: machine name, product label with version,
                    ' then the local time.
                    ACCESS_SW.WriteLine(Environ("ComputerName") & ",Exact, Ver. " & My.Application.Info.Version.ToString & "," & Now)
                    ACCESS_SW.Flush()
                    ACCESS_SW.Close()
                End Using
            Catch ex As Exception
                Console.WriteLine("access_data_write　err!")
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub
End Module
