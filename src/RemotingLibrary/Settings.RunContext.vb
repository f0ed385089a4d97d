Imports Microsoft.Win32
Imports System.Diagnostics

''' <summary>
''' Keeps the application handler given at construction in Core for use through this context.
''' </summary>
Public Class RunContext

    Enum LogLevel
        Off = 0
        Trace = 1
        Debug = 2
        Info = 3
        Warn = 4
        [Error] = 5
        Fatal = 6
    End Enum

    ''' <summary>
    ''' CLEAR is -1, so it sits outside the indexed entries numbered from 0 upward.
    ''' </summary>
    Enum RunInfoType
        CLEAR = -1
        RunGUID = 0
        StartTime = 1
        Parameter = 2
        JobFile = 3
    End Enum

    Public Sub New(core As sageOLApplicationHandler)
        MyBase.New()
        Me.Core = core
    End Sub

    Property Core As sageOLApplicationHandler


    Public Function PathCompletion(path As String) As String
    End Function
End Class
