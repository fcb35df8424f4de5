Imports System.IO

Module modGeneral

    ' Set in Form1_Load: the shared per-machine folder that holds the saved list.
    Public strProgramDataFolder As String

    Public Sub KillApp()
        ' Ends the program at once, without raising FormClosing again.
        End
    End Sub

    Public Sub WriteToFile(ByVal strFilename As String, ByVal intMode As Integer, ByVal strText As String)
        'MODE 1: APPEND strText AS ONE LINE, CREATING THE FILE WHEN IT IS MISSING
        If (intMode = 1) Then
            Call File.AppendAllText(strFilename, strText & Environment.NewLine)
        End If
    End Sub

End Module
