' Holds the shared services the capture forms call: loading interface text from per-language XML
' files, grabbing and reshaping screen images, saving them and sending them to an FTP server.
' Language data flows from ObterLinguagens, which fills a combo with file names, to LoadLanguage,
' which reads the chosen file into the module-wide DLinguagem; UploadFicheiroParaFtp later reads
' its login error text from there. A capture goes through ObterImagem, optionally DesenharBorder,
' then ConvertImage or a direct BMP save, and then the upload. AreaIndicada is module-level state
' written by the overlay form when it only records a region, and ObterImagemAlterada reads it, so
' it must be set first.
Imports System.Xml.Linq
Imports System.IO
Imports System.Net

Module Engine
    ' ******************************************************************************
#Region "Declarações e Estruturas"

    ''' <summary>
    ''' One string per translatable text; each field name matches, case for case, the XML element
    ''' name that LoadLanguage copies into it, so adding a text means adding both a field here and a
    ''' Case there.
    ''' </summary>
    Public Structure DadosLinguagem

        Public InRacioCalculado As String
        Public InRacioNormal As String
        Public InCaptura_Activar As String
        Public InCaptura_Desactivar As String
        Public ContextMenu_Desactivar As String
        Public ContextMenu_Activar As String
        Public MsgBoxArea_1 As String
        Public MsgBoxArea_2 As String
        Public MsgBoxArea_3 As String
        Public InMenCapturaLocalizada As String
        Public InMenCapturaTemporizada As String
        Public InMenCaptura As String
        Public GroupBox3 As String
        Public Label3 As String
        Public Label1 As String
        Public GroupBox4 As String
        Public label6 As String
        Public GroupBox2 As String
        Public RadioButton1 As String
        Public RadioButton2 As String
        Public Checkbox1 As String
        Public Groupbox5 As String
        Public Button4 As String
        Public Radiobutton6 As String
        Public RadioButton5 As String
        Public RadioButton7 As String
        Public RadioButton8 As String
        Public Label7 As String
        Public ProductName As String
        Public Versao As String
        Public Descricao As String
        Public GroupBox6 As String
        Public Label8 As String
        Public MsgboxTime As String
        Public MsgboxContador As String
        Public Button6 As String
        Public MsgboxPixeis As String
        Public MsgboxPrefixo As String
        Public MsgboxActivada As String
        Public Msgbox3El As String
        Public MsgboxElemento1 As String
        Public MsgboxElemento2 As String
        Public MsgboxElemento3 As String
        Public MsgboxErroLogin As String
        Public Checkbox2 As String
        Public Checkbox3 As String
        Public Checkbox4 As String
        Public Label9 As String
        Public Label10 As String
        Public Label11 As String

    End Structure

    ''' <summary>
    ''' Single module-wide copy read by the forms; its fields stay Nothing until LoadLanguage has
    ''' run for the first time.
    ''' </summary>
    Public DLinguagem As New DadosLinguagem

#End Region
    ' ******************************************************************************
#Region "Declarações"

    ''' <summary>
    ''' Region recorded on the overlay form when it is only gathering coordinates; its X and Y are
    ''' used as an offset into a captured bitmap by ObterImagemAlterada.
    ''' </summary>
    Public AreaIndicada As Rectangle

#End Region
    ' ******************************************************************************
#Region "Lista linguagens"

    ''' <summary>
    ''' Each entry is the file name cut at its first dot, and LoadLanguage later appends ".xml" to
    ''' it, so "English.xml" round-trips, but "en.US.xml" is listed as "en" and then loads "en.xml";
    ''' files of any extension are listed.
    ''' </summary>
    Public Sub ObterLinguagens(ByVal Combo As ToolStripComboBox)
        '
        ' Obtém as linguagens disponíveis
        '
        Dim DirLinguagens As String = Application.StartupPath & "\Linguagens\"
        Combo.Items.Clear()
        ' The folder is enumerated again on every pass to get the count and then each item, so the
        ' list assumes the folder does not change during the loop.
        For A As Integer = 0 To My.Computer.FileSystem.GetFiles(DirLinguagens).Count - 1

            Dim NewFile As String = My.Computer.FileSystem.GetFileInfo(My.Computer.FileSystem.GetFiles(DirLinguagens).Item(A)).Name
            Dim NewTemp() As String = Split(NewFile, ".")
            NewFile = NewTemp(0)
            Combo.Items.Add(NewFile)
        Next
    End Sub
#End Region
    ' ******************************************************************************
#Region "Carregamento"
    ''' <summary>
    ''' The file name is built from the combo entry, so the name must match a file in the Linguagens
    ''' folder, and a missing or malformed file raises from XElement.Load to the caller.
    ''' </summary>
    Public Sub LoadLanguage(ByVal NomeLinguagem As String)
        '
        ' Carrega a linguagem indicada para a 
        ' estrutura das "Strings" com as linguagens disponíveis.
        '
        Dim DirLinguagem As String = Application.StartupPath & "\Linguagens\" & NomeLinguagem & ".xml"
        Dim XmlDoc As XElement = XElement.Load(DirLinguagem)
        Dim Child As XElement

        ' Only direct children of the root element are read; nested elements are ignored.
        For Each Child In XmlDoc.Elements

            ' Name.ToString includes a namespace in braces when the element has one, so only
            ' elements without a namespace can match, and matching is case sensitive. Unknown
            ' names are skipped, a repeated name keeps its last value, and a name absent from the
            ' file keeps the text of the previously loaded language.
            Select Case Child.Name.ToString
                Case "InRacioCalculado"
                    DLinguagem.InRacioCalculado = Child.Value
                Case "InRacioNormal"
                    DLinguagem.InRacioNormal = Child.Value
                Case "InCaptura_Activar"
                    DLinguagem.InCaptura_Activar = Child.Value
                Case "InCaptura_Desactivar"
                    DLinguagem.InCaptura_Desactivar = Child.Value
                Case "ContextMenu_Desactivar"
                    DLinguagem.ContextMenu_Desactivar = Child.Value
                Case "ContextMenu_Activar"
                    DLinguagem.ContextMenu_Activar = Child.Value
                Case "MsgBoxArea_1"
                    DLinguagem.MsgBoxArea_1 = Child.Value
                Case "MsgBoxArea_2"
                    DLinguagem.MsgBoxArea_2 = Child.Value
                Case "MsgBoxArea_3"
                    DLinguagem.MsgBoxArea_3 = Child.Value
                Case "InMenCapturaLocalizada"
                    DLinguagem.InMenCapturaLocalizada = Child.Value
                Case "InMenCapturaTemporizada"
                    DLinguagem.InMenCapturaTemporizada = Child.Value
                Case "InMenCaptura"
                    DLinguagem.InMenCaptura = Child.Value
                Case "GroupBox3"
                    DLinguagem.GroupBox3 = Child.Value
                Case "Label3"
                    DLinguagem.Label3 = Child.Value
                Case "Label1"
                    DLinguagem.Label1 = Child.Value
                Case "GroupBox4"
                    DLinguagem.GroupBox4 = Child.Value
                Case "label6"
                    DLinguagem.label6 = Child.Value
                Case "GroupBox2"
                    DLinguagem.GroupBox2 = Child.Value
                Case "RadioButton1"
                    DLinguagem.RadioButton1 = Child.Value
                Case "RadioButton2"
                    DLinguagem.RadioButton2 = Child.Value
                Case "Checkbox1"
                    DLinguagem.Checkbox1 = Child.Value
                Case "Groupbox5"
                    DLinguagem.Groupbox5 = Child.Value
                Case "Button4"
                    DLinguagem.Button4 = Child.Value
                Case "Radiobutton6"
                    DLinguagem.Radiobutton6 = Child.Value
                Case "RadioButton5"
                    DLinguagem.RadioButton5 = Child.Value
                Case "RadioButton7"
                    DLinguagem.RadioButton7 = Child.Value
                Case "RadioButton8"
                    DLinguagem.RadioButton8 = Child.Value
                Case "Label7"
                    DLinguagem.Label7 = Child.Value
                Case "ProductName"
                    DLinguagem.ProductName = Child.Value
                Case "Versao"
                    DLinguagem.Versao = Child.Value
                Case "Descricao"
                    DLinguagem.Descricao = Child.Value
                Case "GroupBox6"
                    DLinguagem.GroupBox6 = Child.Value
                Case "Label8"
                    DLinguagem.Label8 = Child.Value
                Case "MsgboxTime"
                    DLinguagem.MsgboxTime = Child.Value
                Case "MsgboxContador"
                    DLinguagem.MsgboxContador = Child.Value
                Case "Button6"
                    DLinguagem.Button6 = Child.Value
                Case "MsgboxPixeis"
                    DLinguagem.MsgboxPixeis = Child.Value
                Case "MsgboxPrefixo"
                    DLinguagem.MsgboxPrefixo = Child.Value
                Case "MsgboxActivada"
                    DLinguagem.MsgboxActivada = Child.Value
                Case "Msgbox3El"
                    DLinguagem.Msgbox3El = Child.Value
                Case "MsgboxElemento1"
                    DLinguagem.MsgboxElemento1 = Child.Value
                Case "MsgboxElemento2"
                    DLinguagem.MsgboxElemento2 = Child.Value
                Case "MsgboxElemento3"
                    DLinguagem.MsgboxElemento3 = Child.Value
                Case "MsgboxErroLogin"
                    DLinguagem.MsgboxErroLogin = Child.Value
                Case "Checkbox2"
                    DLinguagem.Checkbox2 = Child.Value
                Case "Checkbox3"
                    DLinguagem.Checkbox3 = Child.Value
                Case "Checkbox4"
                    DLinguagem.Checkbox4 = Child.Value
                Case "Label9"
                    DLinguagem.Label9 = Child.Value
                Case "Label10"
                    DLinguagem.Label10 = Child.Value
                Case "Label11"
                    DLinguagem.Label11 = Child.Value

            End Select
        Next

    End Sub

#End Region
    ' ******************************************************************************
#Region "Guardar imagem"
    ''' <summary>
    ''' Returns 0 when the save succeeds and 1 when any exception is caught, so a failed save is
    ''' reported only through this value.
    ''' </summary>
    Public Function ConvertImage(ByVal SourceImage As System.Drawing.Bitmap, ByVal SavePath As String)

        '
        '   A partir de uma imagem carregada
        '   Guarda-a no caminho indicado
        '   combinado com o nome e tipo de imagem
        '

        Try

            Dim QualityEncoder As Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
            Dim myEncoderParameters As New Imaging.EncoderParameters(1)
            Dim myEncoderParameter As New Imaging.EncoderParameter(QualityEncoder, 90L)
            ' The codec is taken by position 1 in the installed encoder list, not by the extension
            ' of SavePath, so the written format follows that codec whatever the file name says;
            ' the single parameter sets its quality to 90.
            Dim ImageEncoders As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
            myEncoderParameters.Param(0) = myEncoderParameter
            SourceImage.Save(SavePath, ImageEncoders(1), myEncoderParameters)
        Catch ex As Exception
            Return 1
        End Try
        Return 0

    End Function
#End Region
    ' ******************************************************************************
#Region "Redimensionar"
    ''' <summary>
    ''' A dimension of -1 or lower keeps the source size on that axis; for an 800x600 source, Width
    ''' -1 and Height 200 gives 800x200, with no aspect ratio kept.
    ''' </summary>
    Public Function GetImageResized(ByVal Width As Integer, ByVal Height As Integer, ByVal SourceImage As System.Drawing.Bitmap) As Bitmap

        '
        ' Obtém uma imagem redimensionada a partir da carregada
        ' obtendo uma nova imagem correspondente ao 
        ' novo tamanho obtido.
        '

        Dim newImage As System.Drawing.Bitmap
        Dim newGraphic As System.Drawing.Graphics

        Dim newCoor As System.Drawing.Rectangle

        newCoor = New Rectangle(0, 0, 0, 0)
        newCoor.X = 0
        newCoor.Y = 0


        If Width > -1 Then
            newCoor.Width = Width
        Else
            newCoor.Width = SourceImage.Width
        End If

        If Height > -1 Then
            newCoor.Height = Height
        Else
            newCoor.Height = SourceImage.Height
        End If

        ' A requested size of 0 reaches the Bitmap constructor as is, which throws an
        ' ArgumentException.
        newImage = New Bitmap(newCoor.Width, newCoor.Height)
        newGraphic = Graphics.FromImage(newImage)

        newGraphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The whole source rectangle is scaled into newCoor, so the picture is stretched rather
        ' than cropped.
        newGraphic.DrawImage(SourceImage, newCoor, New Rectangle(0, 0, SourceImage.Width, SourceImage.Height), GraphicsUnit.Pixel)
        newGraphic.Dispose()

        Return newImage


    End Function
#End Region
    ' ******************************************************************************


    Public Function ObterImagem(ByVal AreaInfo As Rectangle, ByVal Fr As Form) As Bitmap

        '
        ' Obtem a imagem da área indicada.
        '
        Dim Espera As New Stopwatch
        ' The form is hidden and messages are pumped for 100 ms so it has been repainted off the
        ' screen before the pixels are copied; otherwise it would appear in the capture.
        If Fr IsNot Nothing Then Fr.Hide()
        Espera.Start()
        Do Until Espera.ElapsedMilliseconds >= 100
            Application.DoEvents()
        Loop
        ' A drag up or to the left produces negative sizes, e.g. from (300,200) to (100,150) gives
        ' width -200, which is rejected here; in both rejections the form stays hidden and Nothing
        ' is returned, so the caller must show it again.
        If AreaInfo.Width < 0 Or AreaInfo.Height < 0 Then MsgBox("Area inválida") : Return Nothing
        If AreaInfo.Width = 0 Or AreaInfo.Height = 0 Then MsgBox("Area inválida") : Return Nothing
        Dim Bmp As New Bitmap(AreaInfo.Width, AreaInfo.Height)
        Dim Gr As Graphics = Graphics.FromImage(Bmp)
        ' AreaInfo is read in screen coordinates, and its size sets both the bitmap and the copied
        ' block.
        Gr.CopyFromScreen(New Point(AreaInfo.X, AreaInfo.Y), New Point(0, 0), AreaInfo.Size)
        Gr.Dispose()
        If Fr IsNot Nothing Then Fr.Show()
        Return Bmp

    End Function
    ''' <summary>
    ''' Cuts AreaIndicada out of Bmp, so that rectangle must lie in Bmp's coordinates; an unset
    ''' AreaIndicada has zero size and makes the Bitmap constructor throw.
    ''' </summary>
    Public Function ObterImagemAlterada(ByVal Bmp As Bitmap) As Image


        '
        ' Altera o tamanho da imagem obtida 
        ' para não possuir as bordas de selecção.
        '

        Dim Bitmap1 As Bitmap
        Dim Gr As Graphics
        ' The result is always 24-bit RGB, so any alpha channel of the source is dropped.
        Bitmap1 = New Bitmap(AreaIndicada.Width, AreaIndicada.Height, Drawing.Imaging.PixelFormat.Format24bppRgb)
        Gr = Graphics.FromImage(Bitmap1)
        Gr.DrawImage(Bmp, New Rectangle(0, 0, Bitmap1.Width, Bitmap1.Height), AreaIndicada, GraphicsUnit.Pixel)
        Gr.Dispose()
        Return (Bitmap1)
    End Function

    Public Function DesenharBorder(ByVal Bmp As Bitmap) As Image

        '
        ' Desenha um rectangulo à volta da imagem obtida.
        '

        Dim DesenhoBorder As Graphics = Graphics.FromImage(Bmp)
        ' Draws on Bmp itself and returns the same object; the -1 keeps the line inside the image,
        ' since a 100-pixel-wide rectangle drawn from x 0 would end at x 100, one past the last
        ' column at 99.
        DesenhoBorder.DrawRectangle(Pens.Black, 0, 0, Bmp.Width - 1, Bmp.Height - 1)
        DesenhoBorder.Dispose()
        Return (Bmp)
    End Function

    Public Sub UploadFicheiroParaFtp(ByVal FtpHost As String, ByVal UserName As String, ByVal Password As String, _
                                            ByVal FileToUpload As String, ByVal FileNameToCreate As String, _
                                            ByVal DeleteFile As Boolean)
        '
        ' Faz o upload do ficheiro para o servidor FTP.
        '

        Dim ftpReq As FtpWebRequest = DirectCast(WebRequest.Create(FtpHost & "/" & FileNameToCreate), FtpWebRequest)

        ftpReq.Credentials = New Net.NetworkCredential(UserName, Password)
        ftpReq.Method = Net.WebRequestMethods.Ftp.UploadFile
        ' The whole file is read into memory before connecting, and a missing file raises here,
        ' outside the Try, to the caller.
        Dim FileData() As Byte = File.ReadAllBytes(FileToUpload)

        Try
            Using FtpStream As System.IO.Stream = ftpReq.GetRequestStream()
                FtpStream.Write(FileData, 0, FileData.Length)
                FtpStream.Close()
            End Using

            ' The local file is deleted only after the stream write has finished, and a failed
            ' delete is silently ignored.
            If DeleteFile Then

                Try
                    My.Computer.FileSystem.DeleteFile(FileToUpload)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' FTP reply code 530 means the login was refused, so the localized message is shown;
            ' every other error shows the raw exception text.
            If ex.Message.Contains("530") Then
                MsgBox(DLinguagem.MsgboxErroLogin)
            Else
                MsgBox(ex.Message)
            End If

        End Try

    End Sub

End Module
