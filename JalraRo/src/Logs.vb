' Appends time-stamped lines to one log file per day, under a Logs subfolder of
' LogCurrentDirectory. The Game class reports every trapped error through LogMessage.
Option Compare Text
Option Explicit On 
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO

Module Logs
    ''' <summary>
    ''' Must be set before the first LogMessage call, because the log path is built from it.
    ''' </summary>
    Public LogCurrentDirectory As String        '-- Directory where logfile will be written

    '***********************************************************************************************************************
    '********** Définition de la méthode LogMessage (Journal d'informations)                                         *******
    '***********************************************************************************************************************
    Public Sub LogMessage(ByVal Message As String)
        Message = CStr(TimeOfDay) & vbTab & Message
        Dim LogRepertoire As String = LogCurrentDirectory & "\Logs\"
        ' The name comes from CStr(Today) with slashes removed, so the current culture's date
        ' format decides it. All messages of one day share one file.
        Dim LogData As String = LogRepertoire & "JalraRo_" & Replace(CStr(Today), "/", "") & ".log"
        If System.IO.Directory.Exists(LogRepertoire) = False Then
            System.IO.Directory.CreateDirectory(LogRepertoire)
        End If

        ' The first write of the day creates the file, and later calls open it in append mode.
        ' Each call closes its writer, and LogMessage has no error handler of its own.
        If System.IO.File.Exists(LogData) = False Then
            Dim LogFile As System.IO.StreamWriter = System.IO.File.CreateText(LogData)
            LogFile.WriteLine(Message)
            LogFile.Close()
            LogFile = Nothing
        Else
            Dim LogFile As New System.IO.StreamWriter(LogData, True) ' True = Append Data
            LogFile.WriteLine(Message)
            LogFile.Close()
            LogFile = Nothing
        End If

    End Sub

End Module
