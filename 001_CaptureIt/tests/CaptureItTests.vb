''' <summary>
''' Drives Form1 as My.Forms gives it, and the overlay through its own mouse events, on the X
''' display that the tests run under.
''' </summary>
Public Class CaptureItTests
    Implements IDisposable

    Private ReadOnly Pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly Janela As CaptureIt.Form1 = Global.CaptureIt.My.MyProject.Forms.Form1

    Public Sub New()
        ' Engine reads the languages beside the running program, which here is the test host.
        My.Computer.FileSystem.CopyDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Linguagens"), IO.Path.Combine(Application.StartupPath, "Linguagens"), True)
        IO.Directory.CreateDirectory(Pasta)
        Janela.StartPosition = FormStartPosition.Manual
        Janela.Location = New Point(0, 0)
        Janela.Show()
        Janela.TextBox2.Text = Pasta
        Janela.TextBox1.Text = "cap"
        Janela.CheckBox2.Checked = False
        Janela.CheckBox3.Checked = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Janela.Close()
        IO.Directory.Delete(Pasta, True)
    End Sub

    ''' <summary>Two clicks on the overlay, with the mouse moved to the second corner between them.</summary>
    Private Shared Sub Marcar(ByVal Ecra As CaptureIt.FadeScreen, ByVal Area As Rectangle, Optional ByVal Botao As MouseButtons = MouseButtons.Left)
        Evento(Ecra, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, Area.X, Area.Y, 0))
        Evento(Ecra, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, Area.Right, Area.Bottom, 0))
        Evento(Ecra, "OnMouseClick", New MouseEventArgs(Botao, 1, Area.Right, Area.Bottom, 0))
    End Sub

    Private Shared Sub Evento(ByVal Ecra As CaptureIt.FadeScreen, ByVal Nome As String, ByVal Dados As EventArgs)
        GetType(Control).GetMethod(Nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ecra, {Dados})
    End Sub

    Private Function Ficheiros() As String()
        Return IO.Directory.GetFiles(Pasta).Select(Function(F) IO.Path.GetFileName(F)).ToArray()
    End Function

    <Fact>
    Public Sub LanguagesAreListedAndLoadedOntoTheWindow()
        Assert.Equal({"English", "Portugues"}, Janela.ToolStripComboBox1.Items.Cast(Of String).OrderBy(Function(N) N))
        Janela.ToolStripComboBox1.SelectedItem = "Portugues"
        Assert.Equal("Pasta:", Janela.Label1.Text)
        Assert.Equal("Capturar", Janela.Button4.Text)
        Janela.ToolStripComboBox1.SelectedItem = "English"
        Assert.Equal("Folder:", Janela.Label1.Text)
        Assert.Equal("Use a stored area", Janela.Radiobutton6.Text)
        Assert.NotEmpty(CaptureIt.Engine.DLinguagem.MsgboxErroLogin)
    End Sub

    <Fact>
    Public Sub RectangleIsSavedAsNumberedJpgAndCounterStored()
        Janela.RadioButton1.Checked = True
        Global.CaptureIt.My.Settings.Counter = 7
        Marcar(New CaptureIt.FadeScreen, New Rectangle(10, 40, 100, 50))
        Assert.Equal({"cap_8.jpg"}, Ficheiros())
        Using Imagem As New Bitmap(IO.Path.Combine(Pasta, "cap_8.jpg"))
            Assert.Equal(Imaging.ImageFormat.Jpeg, Imagem.RawFormat)
            Assert.Equal(New Size(100, 50), Imagem.Size)
        End Using
        Assert.Equal(8, Global.CaptureIt.My.Settings.Counter)
    End Sub

    <Fact>
    Public Sub OverwriteSavesOneBorderedBmp()
        Janela.RadioButton2.Checked = True
        Janela.CheckBox1.Checked = True
        Janela.CheckBox2.Checked = True
        Assert.True(Global.CaptureIt.My.Settings.Substituir)
        Dim Contador As Integer = Global.CaptureIt.My.Settings.Counter
        ' The region lies on the window's menu bar, so the border stands out from what it frames.
        Dim Area As Rectangle = Janela.RectangleToScreen(New Rectangle(200, 5, 40, 15))
        Marcar(New CaptureIt.FadeScreen, Area)
        Marcar(New CaptureIt.FadeScreen, Area)
        Assert.Equal({"cap.bmp"}, Ficheiros())
        Using Imagem As New Bitmap(IO.Path.Combine(Pasta, "cap.bmp"))
            Assert.Equal(Imaging.ImageFormat.Bmp, Imagem.RawFormat)
            Assert.Equal(Color.Black.ToArgb(), Imagem.GetPixel(0, 0).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), Imagem.GetPixel(39, 14).ToArgb())
            Assert.NotEqual(Color.Black.ToArgb(), Imagem.GetPixel(20, 7).ToArgb())
        End Using
        Assert.Equal(Contador, Global.CaptureIt.My.Settings.Counter)
    End Sub

    <Fact>
    Public Sub UploadReachesTheFtpServerAndRemovesTheLocalFile()
        Dim Servidor As String = IO.Path.Combine(Pasta, "ftp")
        IO.Directory.CreateDirectory(Servidor)
        Dim Livre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Livre.Start()
        Dim Porta As Integer = CType(Livre.LocalEndpoint, Net.IPEndPoint).Port
        Livre.Stop()
        Using Ftp As Process = Process.Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Porta & " -w -d " & Servidor & " -u tester -P segredo")
            Try
                Dim Espera As Stopwatch = Stopwatch.StartNew()
                Do
                    Try
                        Using Ligacao As New Net.Sockets.TcpClient("127.0.0.1", Porta)
                        End Using
                        Exit Do
                    Catch ex As Net.Sockets.SocketException When Espera.ElapsedMilliseconds < 10000
                        Threading.Thread.Sleep(100)
                    End Try
                Loop
                Janela.RadioButton1.Checked = True
                Janela.CheckBox3.Checked = True
                Janela.CheckBox4.Checked = True
                Janela.TextBox5.Text = "ftp://127.0.0.1:" & Porta
                Janela.TextBox6.Text = "tester"
                Janela.TextBox7.Text = "segredo"
                Global.CaptureIt.My.Settings.Counter = 0
                Marcar(New CaptureIt.FadeScreen, New Rectangle(5, 5, 30, 20))
                Assert.Equal({"cap_1.jpg"}, IO.Directory.GetFiles(Servidor).Select(Function(F) IO.Path.GetFileName(F)))
                Assert.Equal({"ftp"}, IO.Directory.GetDirectories(Pasta).Select(Function(F) IO.Path.GetFileName(F)))
                Assert.Empty(Ficheiros())
            Finally
                Janela.CheckBox3.Checked = False
                Janela.CheckBox4.Checked = False
                Ftp.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StoredRegionIsCapturedAtItsSize()
        Janela.RadioButton1.Checked = True
        Janela.Radiobutton6.Checked = True
        Dim Ecra As CaptureIt.FadeScreen = Global.CaptureIt.My.MyProject.Forms.FadeScreen
        Assert.True(Ecra.Visible And Ecra.GravarCoordenadas)
        Assert.False(Janela.Visible)
        Marcar(Ecra, New Rectangle(30, 40, 120, 60))
        Assert.Equal(New Rectangle(30, 40, 120, 60), CaptureIt.Engine.AreaIndicada)
        Assert.True(Janela.Visible)
        Assert.Empty(Ficheiros())
        Global.CaptureIt.My.Settings.Counter = 0
        Janela.Button4.PerformClick()
        Using Imagem As New Bitmap(IO.Path.Combine(Pasta, "cap_1.jpg"))
            Assert.Equal(New Size(120, 60), Imagem.Size)
        End Using
    End Sub

    <Fact>
    Public Sub RightClickCancelsTheRegionAndEscapeReturnsToTheWindow()
        CaptureIt.Engine.AreaIndicada = Rectangle.Empty
        Janela.Radiobutton6.Checked = True
        Dim Ecra As CaptureIt.FadeScreen = Global.CaptureIt.My.MyProject.Forms.FadeScreen
        Marcar(Ecra, New Rectangle(30, 40, 120, 60), MouseButtons.Right)
        Assert.Equal(Rectangle.Empty, CaptureIt.Engine.AreaIndicada)
        Assert.True(Ecra.Visible)
        Evento(Ecra, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(Janela.Visible And Janela.RadioButton5.Checked)
        Assert.True(Ecra.IsDisposed)
    End Sub
End Class
