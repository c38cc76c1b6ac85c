' Windows Forms windows are made on one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The update check at start, against an update server on localhost where the settings point.</summary>
Public Class UpdateCheckTests
    ''' <summary>Answers one request with the newest version's text.</summary>
    Private Shared Sub Answer(ByVal server As Net.HttpListener, ByVal newest As String)
        Task.Run(Sub()
                     Dim context As Net.HttpListenerContext = server.GetContext()
                     Dim body As Byte() = Text.Encoding.UTF8.GetBytes(newest)
                     context.Response.OutputStream.Write(body, 0, body.Length)
                     context.Response.Close()
                 End Sub)
    End Sub

    <Fact>
    Sub UpdateIsOfferedForAnotherVersionUnlessTheBoxWasStored()
        Using window As New home(), server As New Net.HttpListener()
            server.Prefixes.Add("http://localhost:8731/")
            server.Start()
            SaveSetting(Application.ExecutablePath, "Checkboxes", "CB1", CStr(CheckState.Unchecked))
            Answer(server, "bde Version 3.1")
            Assert.True(window.UpdateWanted())
            Answer(server, "bde Version 3.0")
            Assert.False(window.UpdateWanted())
            SaveSetting(Application.ExecutablePath, "Checkboxes", "CB1", CStr(CheckState.Checked))
            Answer(server, "bde Version 3.1")
            Assert.False(window.UpdateWanted())
            SaveSetting(Application.ExecutablePath, "Checkboxes", "CB1", CStr(CheckState.Unchecked))
            server.Stop()
            Assert.False(window.UpdateWanted())
            DeleteSetting(Application.ExecutablePath)
        End Using
    End Sub
End Class
