''' <summary>
''' Holds one shared logger that appends timestamped lines to a log named after the executing
''' assembly in the temp folder, remembers the last message and flags serious errors. The instance
''' is created with the module and writes a start entry at importance 7.
''' </summary>
Module NCoreLogfile
    Public Logfile As New c

    Public Class c
        Public NCoreLogfileLevel As Integer = 5
        Public NCoreLogfileLasterror As String
        Public NCoreLogfileSilentFail As Boolean = False
        Public NCoreLogfileErrorOccured As Boolean = False

        Sub New()
            Try
                NCoreLogfileMessage("*** Application starterd ***", 7)
            Catch ex As Exception
                mycode.domessagebox("Logfile Error:" & ex.Message)
            End Try
        End Sub

        Sub NCoreLogfileMessage(ByVal Line As String, ByVal Importance As Integer)
            Try
                Dim appname As String
                appname = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString
                ' NCoreLogfileLasterror is set for every message, whatever its importance.
                NCoreLogfileLasterror = Format(Now, "dd-MM-yy HH:mm:ss..,") & Line

                ' Only importance exactly 10 opens a message box, and NCoreLogfileSilentFail
                ' suppresses it.
                If Importance = 10 And NCoreLogfileSilentFail = False Then
                    MsgBox(Format(Now, "dd-MM-yy HH:mm:ss..,") & Line)
                End If

                ' With the default level 5, importance 5 and above is written.
                If NCoreLogfileLevel <= Importance Then
                    Dim sw As New IO.StreamWriter(Environ("temp") & "\" & appname & ".log", True)
                    sw.WriteLine(Format(Now, "dd-MM-yy HH:mm:ss..,") & Line)
                    sw.Close()
                    sw = Nothing
                End If

                ' Importance 9 and 10 set the error flag.
                If Importance > 8 Then
                    NCoreLogfileErrorOccured = True
                End If

            Catch ex As Exception
                mycode.domessagebox("Logfile Error:" & ex.Message)
            End Try
        End Sub


    End Class

End Module
