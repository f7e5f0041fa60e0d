''' <summary>
''' Program-wide settings that the parts read by class name: the data folder (tools such as
''' zip\zip.exe, and the Work folder for logs) and the named connection strings kept with the
''' server settings. The values come from the registry through CfgItem.
''' </summary>
Public Class Config

    ''' <summary>
    ''' One named connection string, as CfgItem.CustomConnectionStrings reads and saves it.
    ''' </summary>
    Public Structure CustomConnectionString
        Public Name As String
        Public ConnectionString As String
    End Structure

    ''' <summary>
    ''' The DataPath setting of CfgItem, ending with a backslash.
    ''' </summary>
    Public Shared ReadOnly Property DataPath As String
        Get
            Return New CfgItem().DataPath
        End Get
    End Property

End Class
