Module mdlMain
    Public SettingsFile As String
    ''' <summary>
    ''' Replaced by the deserialized instance at startup; keep no earlier reference.
    ''' </summary>
    Public clsSettings As New AppSettings
End Module
