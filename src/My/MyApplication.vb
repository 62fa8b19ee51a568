Imports System.IO

Namespace My
    
    Partial Friend Class MyApplication
        ''' <summary>
        ''' SettingsFile must be set before any ReadXml or WriteXml overload without a file name
        ''' runs.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            'check the settings file
            SettingsFile = My.Application.Info.DirectoryPath & "\ObleZa_Setting.xml"

            'check the file existance
            If File.Exists(SettingsFile) Then
                'reading settings file
                clsSettings.ReadXml(clsSettings)
            End If

        End Sub

        ''' <summary>
        ''' Runs after the main form closes; a missing settings file is created here.
        ''' </summary>
        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            'writeing settings file
            clsSettings.WriteXml()

        End Sub
    End Class


End Namespace
