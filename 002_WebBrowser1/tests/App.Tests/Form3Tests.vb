Namespace WebBrowser_1.Tests
    ' Uses Form3's buttons as a user would, on a page served from this machine.
    Public Class Form3Tests
        Implements IDisposable

        ''' <summary>
        ''' The page mixes quoted and unquoted attribute values, puts other attributes before href
        ''' and src, and nests two images inside a link, so the extraction test checks each form. It
        ''' uses vbLf line ends, and the HTML box must equal it exactly.
        ''' </summary>
        Private Const Page As String = "<html><body>" & vbLf &
            "<a href=""http://site.example/one"">One</a>" & vbLf &
            "<p><img src=""logo.png""></p>" & vbLf &
            "<a class=x href=/two>Two</a>" & vbLf &
            "<img alt=""b"" src=""/img/b.gif"">" & vbLf &
            "<a href=""/three"">3</a><a href=/four><img src=""c.png""><img src=d.png></a>" & vbLf &
            "</body></html>"

        Private ReadOnly form As New Form3()
        Private ReadOnly server As New HttpListener()
        Private ReadOnly url As String
        Private ReadOnly messages As New List(Of String)
        ''' <summary>
        ''' The Tick handler runs on the UI thread, so it also fires inside the message loop that a
        ''' modal MessageBox runs.
        ''' </summary>
        Private WithEvents closer As New Timer With {.Interval = 100}

        Public Sub New()
            ' Random.Next excludes its upper bound, so the port is 20000 to 29999.
            Dim port = New Random().Next(20000, 30000)
            url = "http://127.0.0.1:" & port & "/page"
            server.Prefixes.Add("http://127.0.0.1:" & port & "/")
            server.Start()
            ' Only one request is accepted, because Serve never calls BeginGetContext again; each
            ' test instance's listener answers a single download.
            server.BeginGetContext(AddressOf Serve, Nothing)
            form.Show()
            closer.Start()
        End Sub

        Private Sub Serve(result As IAsyncResult)
            Dim context = server.EndGetContext(result)
            ' Every request gets the same page as UTF-8 bytes, whatever path it asks for.
            Dim body = Text.Encoding.UTF8.GetBytes(Page)
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End Sub

        ' MessageBox is modal: its own loop runs this timer, which notes and closes the box.
        Private Sub CloseMessageBoxes(sender As Object, e As EventArgs) Handles closer.Tick
            ' ToList takes a snapshot first, because closing a form changes OpenForms while the
            ' loop runs.
            For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                If open.GetType().Name = "MessageBoxForm" Then
                    ' The box's text is read from its non-public msgbox_text field so that tests
                    ' can assert on what was shown.
                    messages.Add(CStr(open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open)))
                    open.Close()
                End If
            Next
        End Sub

        Private Function Control(Of T)(name As String) As T
            ' Controls are found by name as non-public instance properties of Form3; a wrong name
            ' makes GetProperty return Nothing and the call throw.
            Return CType(GetType(Form3).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), T)
        End Function

        Private Sub Click(button As String)
            Control(Of Button)(button).PerformClick()
        End Sub

        ''' <summary>
        ''' The timer stops first, so no Tick runs against a closed form.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            closer.Stop()
            form.Close()
            server.Close()
        End Sub

        <Fact>
        Public Sub GetsThePageThenExtractsItsLinksAndImages()
            Control(Of TextBox)("txtURL").Text = url
            Click("btnHTML")
            Assert.Equal(Page, Control(Of TextBox)("txtHTML").Text)

            Click("btnExtraiLinks")
            Assert.Equal({"http://site.example/one", "/two", "/three", "/four"}, Control(Of ListBox)("lbLinks").Items.Cast(Of String)())

            Click("btnExtraiImagens")
            Assert.Equal({"logo.png", "/img/b.gif", "c.png", "d.png"}, Control(Of ListBox)("lbImagens").Items.Cast(Of String)())
            ' An empty list means no message box appeared during any step.
            Assert.Empty(messages)
        End Sub

        <Fact>
        Public Sub AFailedDownloadShowsTheErrorAndLeavesTheHtmlBox()
            Control(Of TextBox)("txtHTML").Text = "kept"
            Control(Of TextBox)("txtURL").Text = "http://127.0.0.1:1/"
            Click("btnHTML")
            Assert.Equal("kept", Control(Of TextBox)("txtHTML").Text)
            ' Assert.Single also checks that exactly one box was shown.
            Assert.StartsWith(" Erro : ", Assert.Single(messages))
        End Sub

        ' Under Mono the Favorites folder is "", so with MONO_IOMAP=all the shortcut is /MeuSite.url.
        <Fact>
        Public Sub CreatesTheFavouritesShortcut()
            Dim shortcut = "/MeuSite.url"
            ' File.Delete does not throw when the file is absent, so the read can only see a file
            ' written by this click.
            File.Delete(shortcut)
            Click("btnCriarAtalho")
            Assert.Equal({"[InternetShortcut]", "URL=http://www.meusite.example"}, File.ReadAllLines(shortcut))
        End Sub
    End Class
End Namespace
