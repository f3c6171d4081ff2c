''' <summary>
''' Runs the converter end to end: each test writes a source CSV into a fresh temporary folder,
''' invokes Form1's non-public Convert on it through reflection, then checks what is left in the
''' folder. A passing test deletes its folder at the end.
''' </summary>
Public Class ConvertTests

    Private Shared ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    ' Runs Form1's private Convert on a real form, as its Convert button does.
    Private Shared Function RunConvert(ByVal pFileName As String) As Boolean
        Using form As New Form1
            ' Using disposes the form after the call; Convert must take one String and return a
            ' value CBool accepts, or Invoke throws.
            Return CBool(GetType(Form1).GetMethod("Convert", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {pFileName}))
        End Using
    End Function

    Private Shared Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' Decodes the whole file as Shift-JIS, so a byte order mark or another encoding shows.
    Private Shared Sub AssertShiftJisLines(ByVal pExpected() As String, ByVal pFileName As String)
        ' Every line, the last included, must end in CRLF, so LF endings or a missing final
        ' newline fail.
        Assert.Equal(String.Join(vbCrLf, pExpected) & vbCrLf, ShiftJis.GetString(IO.File.ReadAllBytes(pFileName)))
    End Sub

    <Fact>
    Public Sub ConvertWritesLogAndLapFilesInShiftJis()
        Dim folder As String = NewFolder()
        Dim src As String = IO.Path.Combine(folder, "run.csv")
        ' The last field of one row is not ASCII, so the UTF-8 source must be re-encoded.
        IO.File.WriteAllText(src, String.Join(vbLf, {
            "TOTAL LAP,5:01.20",
            "BEST LAP,0:58.10",
            "AVERAGE LAP,1:00.24",
            "LAP,LAP TIME,REC TIME,ST,TH,RPM,VOLT,TEMP1,TEMP2",
            ",,0.00,50,0,0,7.4,25,26",
            "L000,0:00.00,0.05,51,10,1000,7.4,25,26",
            ",,0.10,52,15,1500,7.4,25,温",
            "L001,0:58.10,0.15,53,20,2000,7.3,26,27",
            ",,0.20,54,30,3000,7.3,26,27",
            "L002,1:01.00,0.25,55,40,4000,7.2,27,28"}), Text.Encoding.UTF8)
        ' An older result is overwritten, not appended to.
        IO.File.WriteAllText(IO.Path.Combine(folder, "run_lap.csv"), "old")

        Assert.True(RunConvert(src))

        ' Each REC TIME row gets the number of the latest L row, with a dash before the first;
        ' 0.10 carries 000 from L000.
        AssertShiftJisLines({
            "LOG NAME,D00,LOG-DATA",
            "SAMPLING INTERVAL(sec),0.05",
            "REC TIME,ST(%),TH(%),RPM,VOLT(V),TEMP1(C),TEMP2(C),LAP",
            "0.00,50,0,0,7.4,25,26,-",
            "0.05,51,10,1000,7.4,25,26,000",
            "0.10,52,15,1500,7.4,25,温,000",
            "0.15,53,20,2000,7.3,26,27,001",
            "0.20,54,30,3000,7.3,26,27,001",
            "0.25,55,40,4000,7.2,27,28,002"}, IO.Path.Combine(folder, "run_log.csv"))
        ' TOTAL LAP becomes TOTAL and laps count from 1, so L000 with 0:00.00 is left out.
        AssertShiftJisLines({
            "LOG NAME,D00,LOG-DATA",
            "TOTAL,5:01.20",
            "BEST LAP,0:58.10",
            "AVERAGE LAP,1:00.24",
            "",
            "LAP,LAP TIME",
            "1,0:58.10",
            "2,1:01.00"}, IO.Path.Combine(folder, "run_lap.csv"))
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub ConvertRejectsFileThatIsNotM12AndWritesNothing()
        Dim folder As String = NewFolder()
        Dim src As String = IO.Path.Combine(folder, "other.csv")
        ' The first row reads TOTAL rather than TOTAL LAP, and no LAP header follows.
        IO.File.WriteAllText(src, "TOTAL,5:01.20" & vbLf & "BEST LAP,0:58.10" & vbLf)

        Assert.False(RunConvert(src))

        ' Only the source remains, so no partial output is written.
        Assert.Equal({src}, IO.Directory.GetFiles(folder))
        IO.Directory.Delete(folder, True)
    End Sub

End Class
