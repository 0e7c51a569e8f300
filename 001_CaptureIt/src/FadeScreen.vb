''' <summary>
''' Dimmed full-screen overlay (40% opacity, maximized, borderless) on which two clicks mark a
''' region. KeyPreview lets Escape reach KeyDown whatever control has focus.
''' </summary>
Public Class FadeScreen

    '
    ' Quando o formulario é invocado, ele é desenhado a branco e sem bordas
    ' configurando-se para sair quando é premida uma tecla qualquer.
    '

    Dim XInicial As Integer = 0
    Dim YInicial As Integer = 0
    Dim XFinal As Integer = 0
    Dim YFinal As Integer = 0
    ''' <summary>
    ''' True between the first and second click. MouseMove only tracks the end corner, and the timer
    ''' only draws, while it is set.
    ''' </summary>
    Dim ActivarDesenho As Boolean = False
    ''' <summary>
    ''' When True, the clicks only store the area in Engine.AreaIndicada, and nothing is captured or
    ''' saved.
    ''' </summary>
    Public GravarCoordenadas As Boolean = False
    Public NaoMostrarPrograma As Boolean = False

    Private Sub FadeScreen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        '
        ' Tecla Pressionada.
        ' ESC - Fecha o programa sem nenhuma acção.
        '
        '
        If e.KeyData = Keys.Escape Then
            ' Escape works at any stage, even mid-rectangle, and always returns to Form1.
            Form1.Show()
            NaoMostrarPrograma = False
            If GravarCoordenadas Then Form1.RadioButton5.Checked = True
            Me.Close()
        End If
    End Sub

    Private Sub FadeScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        NaoMostrarPrograma = True

    End Sub

    ''' <summary>
    ''' The first click, with any button, starts the rectangle. On the second click, left finishes
    ''' it, right cancels it, and other buttons are ignored, so drawing stays on.
    ''' </summary>
    Private Sub FadeScreen_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick

        '
        ' Faz o desenho do rectangulo.
        ' O processo começa com um click para indicar
        ' o primeiro ponto, e um segundo evento para indicar
        ' o último ponto.
        '
        '

        If ActivarDesenho = False Then
            '
            ' Activação no primeiro ponto
            '

            XInicial = e.X
            YInicial = e.Y
            ActivarDesenho = True
            Timer1.Interval = 100
            Timer1.Enabled = True
        Else

            '
            ' Validação do último ponto 
            '

            If e.Button = Windows.Forms.MouseButtons.Left Then
                '
                ' Activação do botão da esquerda
                '

                ActivarDesenho = False

                Timer1.Enabled = False

                Dim Area As Rectangle
                Area = New Rectangle(0, 0, 0, 0)
                Area.X = XInicial
                Area.Y = YInicial
                ' The end corner is the last MouseMove position, not this click's. A first click
                ' at (100, 50) and a second at (400, 250) give Rectangle(100, 50, 300, 200). An
                ' end corner left of or above the start gives a negative size.
                Area.Width = XFinal - XInicial
                Area.Height = YFinal - YInicial

                If GravarCoordenadas = False Then
                    '
                    ' Neste Processo, 
                    ' o programa esta no modo activar
                    ' Pelo que não se gravam as coordenadas
                    ' e assim é possivel realizar a captura 
                    '

                    Dim Bmp As Bitmap = Engine.ObterImagem(Area, Me)
                    ' ObterImagem returns Nothing for a zero or negative size and leaves the
                    ' overlay hidden. Showing it again lets a new rectangle be drawn, since
                    ' ActivarDesenho is already False.
                    If Bmp Is Nothing Then Me.Show() : Me.BringToFront() : Exit Sub
                    GuardarCaptura(Bmp)
                    Bmp.Dispose()

                    ' The overlay stays open after a capture, so the corners are reset for the
                    ' next region, and Invalidate clears the drawn rectangle.
                    XInicial = 0
                    YInicial = 0
                    XFinal = 0
                    YFinal = 0
                    Me.Invalidate()

                Else
                    '
                    ' Neste caso,
                    ' apenas estão a ser obtidas as coordenadas
                    ' para utilizar no programa visado
                    '


                    Engine.AreaIndicada = Area
                    ' The area is stored with no size check, so a region drawn up or left keeps
                    ' its negative width or height.
                    XInicial = 0
                    YInicial = 0
                    XFinal = 0
                    YFinal = 0
                    Form1.Show()
                    Me.Close()
                End If


            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                '
                ' Se o botão no segundo click é da direita
                ' então cancela-se todo o processo.
                '

                ActivarDesenho = False
                ' A right click cancels only the current rectangle; the overlay stays open.
                Timer1.Enabled = False
                XInicial = 0
                YInicial = 0
                XFinal = 0
                YFinal = 0
                Me.Invalidate()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Borders, saves and uploads a capture as Form1's options say. The overlay calls it for each
    ''' drawn rectangle, and Form1 for the stored region.
    ''' </summary>
    Public Shared Sub GuardarCaptura(ByVal Bmp As Bitmap)
        If Form1.CheckBox1.Checked Then Bmp = Engine.DesenharBorder(Bmp)
        '
        ' Conforme a escolha, guarda a 
        ' imagem em jpg ou bmp.
        '
        If Form1.RadioButton1.Checked Then
            '
            ' Guarda JPG
            '
            Dim NewFile As String = Form1.TextBox2.Text
            ' With Substituir the same name is reused, so each capture overwrites the
            ' previous file.
            If My.Settings.Substituir Then
                '
                ' Guarda JPG e Substitui
                '
                NewFile = NewFile & IO.Path.DirectorySeparatorChar & Form1.TextBox1.Text & ".jpg"
                Engine.ConvertImage(Bmp, NewFile)
                If My.Settings.Upload Then
                    ' The remote file takes the bare file name, without the local
                    ' folder.
                    Engine.UploadFicheiroParaFtp(Form1.TextBox5.Text, Form1.TextBox6.Text, Form1.TextBox7.Text, NewFile, Form1.TextBox1.Text & ".jpg", My.Settings.EliminarOriginal)
                End If
            Else
                '
                ' Guarda JPG e Não Substitui
                '
                Dim Contador As Integer = My.Settings.Counter + 1
                ' Counter is incremented and saved after each capture, so numbering
                ' continues across runs. With Counter at 7 this file ends in "_8.jpg"
                ' and 8 is stored.
                NewFile = NewFile & IO.Path.DirectorySeparatorChar & Form1.TextBox1.Text & "_" & Contador & ".jpg"
                Engine.ConvertImage(Bmp, NewFile)
                My.Settings.Counter = Contador
                My.Settings.Save()
                My.Settings.Reload()
                If My.Settings.Upload Then
                    Engine.UploadFicheiroParaFtp(Form1.TextBox5.Text, Form1.TextBox6.Text, Form1.TextBox7.Text, NewFile, Form1.TextBox1.Text & "_" & Contador & ".jpg", My.Settings.EliminarOriginal)
                End If
            End If

        ElseIf Form1.RadioButton2.Checked Then
            '
            ' Guarda em BMP
            '
            Dim NewFile As String = Form1.TextBox2.Text
            If My.Settings.Substituir Then
                '
                ' Guarda BMP e Substitui
                '
                NewFile = NewFile & IO.Path.DirectorySeparatorChar & Form1.TextBox1.Text & ".bmp"
                Bmp.Save(NewFile, Imaging.ImageFormat.Bmp)
                If My.Settings.Upload Then
                    Engine.UploadFicheiroParaFtp(Form1.TextBox5.Text, Form1.TextBox6.Text, Form1.TextBox7.Text, NewFile, Form1.TextBox1.Text & ".bmp", My.Settings.EliminarOriginal)
                End If
            Else
                '
                ' Guarda BMP sem Substituir
                '
                Dim Contador As Integer = My.Settings.Counter + 1
                NewFile = NewFile & IO.Path.DirectorySeparatorChar & Form1.TextBox1.Text & "_" & Contador & ".bmp"
                Bmp.Save(NewFile, Imaging.ImageFormat.Bmp)
                My.Settings.Counter = Contador
                My.Settings.Save()
                My.Settings.Reload()
                If My.Settings.Upload Then
                    Engine.UploadFicheiroParaFtp(Form1.TextBox5.Text, Form1.TextBox6.Text, Form1.TextBox7.Text, NewFile, Form1.TextBox1.Text & "_" & Contador & ".bmp", My.Settings.EliminarOriginal)
                End If
            End If
        End If
    End Sub


    Private Sub FadeScreen_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        '
        ' Calcula as coordenadas do rectangulo a desenhar.
        '
        If ActivarDesenho = True Then
            XFinal = e.X
            YFinal = e.Y
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        '
        ' Efectua o desenho do rectangulo conforme as coordenadas
        ' obtidas no timer. A cada intervalo o desenho é recalculado.
        '

        If ActivarDesenho = True Then

            Dim desenho1 As Graphics = Me.CreateGraphics

            ' Refresh repaints the form first, erasing the previous rectangle; anything drawn
            ' before it would be wiped at once. Because the rectangle is drawn through
            ' CreateGraphics, it lasts only until the next repaint.
            Me.Refresh()

            desenho1.DrawRectangle(Pens.Black, XInicial, YInicial, XFinal - XInicial, YFinal - YInicial)
            desenho1.Dispose()

        End If

    End Sub
End Class
