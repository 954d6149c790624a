Public Class WebhookTests
    Private Shared Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    ' Sends msg through the hook to a listener on 127.0.0.1 and returns the form that arrived.
    Private Shared Function Receive(hook As Module1.dWebHook, msg As String) As String
        Dim body As String = Nothing
        Using listener As New Net.HttpListener()
            hook.Webhook = "http://127.0.0.1:" & FreePort() & "/"
            listener.Prefixes.Add(hook.Webhook)
            listener.Start()
            Dim served = listener.GetContextAsync().ContinueWith(
                Sub(context)
                    body = New IO.StreamReader(context.Result.Request.InputStream).ReadToEnd()
                    context.Result.Response.Close()
                End Sub)
            hook.SendMSG(msg)
            served.Wait()
        End Using
        Return body
    End Function

    <Fact>
    Sub SendArrivesWithItsFields()
        Using hook As New Module1.dWebHook With {.Username = "bot", .AvatarUrl = "pic"}
            Assert.Equal("username=bot&avatar_url=pic&content=first", Receive(hook, "first"))
        End Using
    End Sub

    <Fact>
    Sub FailedSendLeavesNothingForTheNext()
        Using hook As New Module1.dWebHook With {.Username = "bot", .AvatarUrl = "pic", .Webhook = "http://127.0.0.1:" & FreePort() & "/"}
            Assert.ThrowsAny(Of Net.WebException)(Sub() hook.SendMSG("first"))
            Assert.Equal("username=bot&avatar_url=pic&content=second", Receive(hook, "second"))
        End Using
    End Sub
End Class
