Option Explicit On

Module DataLogging
    ''' <summary>
    ''' StartDataLogging sets this name and UpdateDataLog appends to it. Until a log has been
    ''' started, UpdateDataLog finds no file and returns False.
    ''' </summary>
    Private strFilename As String = String.Empty


    '***********************************************************************************************************
    '
    ' Name: StartDataLogging
    '
    ' Purpose: To create the filename, write the header and prepare the file for output
    '
    '***********************************************************************************************************
    Public Function StartDataLogging() As Boolean

        Dim strFilenameFolder As String
        Dim strFilenameDT As String
        Dim swDataLog As System.IO.StreamWriter
        Dim excError As Exception

        Try

            'Create the filename
            strFilename = FormMain.m_strLogFiles & "\DataLog "
            ' The name has one-second resolution, so a second start within the same second
            ' overwrites that file.
            strFilename &= Now.ToString
            'Keep the folder out of the character replacement, as a Mono folder path holds "/"
            strFilenameFolder = strFilename.Substring(0, FormMain.m_strLogFiles.Length)
            strFilenameDT = strFilename.Substring(FormMain.m_strLogFiles.Length)
            strFilenameDT = Replace(strFilenameDT, "/", "-")
            strFilenameDT = Replace(strFilenameDT, ":", "-")
            strFilenameDT &= ".csv"
            strFilename = strFilenameFolder & strFilenameDT

            'Create a text file
            swDataLog = System.IO.File.CreateText(strFilename)
            Using swDataLog

                'Create the header and write to the file
                swDataLog.WriteLine("Time,Input A,Input B,Equation,Alarm,Dig 1,Dig 2,Relay 1,Relay 2")
                swDataLog.Flush()
                swDataLog.Close()
            End Using
            Return True

        Catch excError
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "StartDataLogging")
            Return False
        End Try

    End Function 'StartDataLogging

    '***********************************************************************************************************
    '
    ' Name: UpdateDataLog
    '
    ' Purpose: To update the data log with a new output line
    '
    '***********************************************************************************************************
    Public Function UpdateDataLog(ByRef strOutputLine As String) As Boolean

        Dim swDataLog As System.IO.StreamWriter
        Dim excError As Exception

        Try

            'Check if the file exists
            If Not System.IO.File.Exists(strFilename) Then
                'Display error message to the user
                MsgBox("Log File Error", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                    "UpdateDataLog")
                Return False
            End If

            'Open the file in append mode
            swDataLog = System.IO.File.AppendText(strFilename)
            Using swDataLog

                ' The time column is added here, so strOutputLine must carry the other eight header
                ' columns in order.
                swDataLog.WriteLine(DateTime.Now.ToString & "," & strOutputLine)
                swDataLog.Flush()
                swDataLog.Close()
            End Using
            Return True

        Catch excError
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                "UpdateDataLog")
            Return False
        End Try

    End Function 'UpdateDataLog

End Module
