''' <summary>
''' Splits a chosen comma-separated file into two Shift-JIS CSV files saved beside it: a per-sample
''' log and a lap-time table. The browse button puts the chosen path into the text box, but
''' conversion reads the path from the dialog itself. Convert checks that the first row starts with
''' "TOTAL LAP", then reads three summary rows and streams the data rows.
''' </summary>
Public Class Form1

    Private Sub ButtonFileDlg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFileDlg.Click
        If OpenFileDialogSrc.ShowDialog() Then
            TextBoxSrcFileName.Text = OpenFileDialogSrc.FileName
        End If
    End Sub

    Private Sub ButtonConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConvert.Click
        ' Text typed into the text box is ignored; only the dialog's FileName is checked and
        ' converted.
        If IO.File.Exists(OpenFileDialogSrc.FileName) = False Then
            MsgBox("File Not Find")
            Exit Sub
        Else
            If Convert(OpenFileDialogSrc.FileName) Then
                MsgBox("File Convert Finished")
            Else
                MsgBox("Not M12 File")
            End If
        End If
    End Sub

    Private Function Convert(ByVal pFileName As String) As Boolean
        Dim LogWriter As IO.StreamWriter
        Dim LapWriter As IO.StreamWriter
        Dim DirName As String
        Dim LogName As String
        Dim CurLap As String
        Dim CurFields() As String
        Dim TotalLap As String
        Dim BestLap As String
        Dim AveLap As String

        DirName = IO.Path.GetDirectoryName(pFileName)
        LogName = IO.Path.GetFileNameWithoutExtension(pFileName)
        ' "-" labels log rows that come before the first lap marker.
        CurLap = "-"

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(pFileName, System.Text.Encoding.GetEncoding("UTF-8"))
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            CurFields = parser.ReadFields
            ' If the file is empty or the first row is not "TOTAL LAP", the method returns False
            ' before any output file is created.
            If CurFields Is Nothing OrElse CurFields(0) <> "TOTAL LAP" Then
                Return False
            End If
            ' The outputs add _log and _lap to the source's base name and overwrite existing
            ' files; for example, run1.csv produces run1_log.csv and run1_lap.csv.
            LogWriter = New IO.StreamWriter(DirName & "\" & LogName & "_log.csv", False, System.Text.Encoding.GetEncoding("shift_jis"))
            LapWriter = New IO.StreamWriter(DirName & "\" & LogName & "_lap.csv", False, System.Text.Encoding.GetEncoding("shift_jis"))
            Try
                TotalLap = CurFields(1)
                CurFields = parser.ReadFields
                BestLap = CurFields(1)
                CurFields = parser.ReadFields
                AveLap = CurFields(1)
                ' The fourth row is read and discarded before the data loop begins.
                CurFields = parser.ReadFields

                'Write Log
                LogWriter.Write("LOG NAME,D00,LOG-DATA" & vbCrLf)
                LogWriter.Write("SAMPLING INTERVAL(sec),0.05" & vbCrLf)
                LogWriter.Write("REC TIME,ST(%),TH(%),RPM,VOLT(V),TEMP1(C),TEMP2(C),LAP" & vbCrLf)
                'Write Lap
                LapWriter.Write("LOG NAME,D00,LOG-DATA" & vbCrLf)
                LapWriter.Write("TOTAL," & TotalLap & vbCrLf)
                LapWriter.Write("BEST LAP," & BestLap & vbCrLf)
                LapWriter.Write("AVERAGE LAP," & AveLap & vbCrLf)
                LapWriter.Write("" & vbCrLf)
                LapWriter.Write("LAP,LAP TIME" & vbCrLf)

                While parser.EndOfData() = False
                    CurFields = parser.ReadFields
                    If CurFields(0) <> "" Then
                        ' A non-empty first field starts a new lap. For "L012", Substring(1) gives
                        ' "012", which tags every log row until the next marker, and CInt turns it
                        ' into 12 in the lap table.
                        CurLap = CurFields(0).Substring(1)
                        'Write Lap
                        If CurFields(0) <> "L000" Then
                            LapWriter.Write(CInt(CurLap).ToString & "," & CurFields(1) & vbCrLf)
                        End If
                    End If
                    'Write Log
                    LogWriter.Write(CurFields(2) & "," & CurFields(3) & "," & CurFields(4) & "," & CurFields(5) & "," & CurFields(6) & "," & CurFields(7) & "," & CurFields(8) & "," & CurLap & vbCrLf)
                End While

            Finally
                ' The Finally block closes both writers even when a short row throws partway
                ' through.
                LogWriter.Close()
                LapWriter.Close()
            End Try
        End Using

        Return True
    End Function

End Class
