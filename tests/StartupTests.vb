''' <summary>
''' Checks startup wiring by creating the generated My.MyApplication through reflection and calling
''' its non-public OnCreateMainForm directly, so no message loop starts.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub StartMakesForm1TheMainForm()
        Dim appType As Type = GetType(Form1).Assembly.GetType("M12toTLS.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType)

        appType.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)

        Dim mainForm As Form1 = Assert.IsType(Of Form1)(appType.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app))
        Assert.Equal("M12 to TLS Converter", mainForm.Text)
    End Sub

End Class
