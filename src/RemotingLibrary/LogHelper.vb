Imports NLog
Imports NLog.Config
Imports NLog.Targets

Public Class LogHelper


    Public Shared Function ChangeXMLLogTarget(fileName As String) As Boolean

        ' Program can not modify its own config files if infile in folder c:/Program Files/..
        ' Grant access if folder is in sandbox!!!
        Try
            Dim config As NLog.Config.LoggingConfiguration = New XmlLoggingConfiguration(System.IO.Path.Combine(sageOLApplicationHandler.GetAssemblyFolder, "NLog.config"))

            Dim logFile As FileTarget = CType(config.FindTargetByName("File_Log"), FileTarget)
            logFile.FileName = fileName

            ' Save the changes
            config.RemoveTarget("File_Log")
            config.AddTarget("File_Log", logFile)
            LogManager.Configuration = config
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function


    Public Shared Function ChangeXMLLogTargetToDefault() As Boolean
        ' Program can not modify its own config files if infile in folder c:/Program Files/..
        ' Grant access if folder is in sandbox!!!
        Try
            Dim config As NLog.Config.LoggingConfiguration = New XmlLoggingConfiguration(System.IO.Path.Combine(sageOLApplicationHandler.GetAssemblyFolder, "NLog.config"))
            LogManager.Configuration = config.Reload()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
