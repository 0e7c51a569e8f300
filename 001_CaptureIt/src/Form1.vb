''' <summary>
''' Main window: the options that FadeScreen reads, and the two capture modes.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '
        ' Carrega as linguagens disponíveis, escolhe a primeira
        ' e mostra as opções gravadas.
        '
        Engine.ObterLinguagens(ToolStripComboBox1)
        ToolStripComboBox1.SelectedIndex = 0
        CheckBox2.Checked = My.Settings.Substituir
        CheckBox3.Checked = My.Settings.Upload
        CheckBox4.Checked = My.Settings.EliminarOriginal

    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged

        '
        ' Carrega a linguagem escolhida e
        ' altera os textos dos controlos.
        '
        Engine.LoadLanguage(ToolStripComboBox1.Text)
        GroupBox3.Text = DLinguagem.GroupBox3
        Label1.Text = DLinguagem.Label1
        Label3.Text = DLinguagem.Label3
        CheckBox2.Text = DLinguagem.Checkbox2
        GroupBox2.Text = DLinguagem.GroupBox2
        RadioButton1.Text = DLinguagem.RadioButton1
        RadioButton2.Text = DLinguagem.RadioButton2
        CheckBox1.Text = DLinguagem.Checkbox1
        GroupBox6.Text = DLinguagem.GroupBox6
        CheckBox3.Text = DLinguagem.Checkbox3
        Label9.Text = DLinguagem.Label9
        Label10.Text = DLinguagem.Label10
        Label11.Text = DLinguagem.Label11
        CheckBox4.Text = DLinguagem.Checkbox4
        Groupbox5.Text = DLinguagem.Groupbox5
        RadioButton5.Text = DLinguagem.RadioButton5
        Radiobutton6.Text = DLinguagem.Radiobutton6
        Button4.Text = DLinguagem.Button4

    End Sub

    '
    ' Cada opção é gravada logo que é alterada.
    '
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        My.Settings.Substituir = CheckBox2.Checked
        My.Settings.Save()
        My.Settings.Reload()
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        My.Settings.Upload = CheckBox3.Checked
        My.Settings.Save()
        My.Settings.Reload()
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        My.Settings.EliminarOriginal = CheckBox4.Checked
        My.Settings.Save()
        My.Settings.Reload()
    End Sub

    Private Sub Radiobutton6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radiobutton6.CheckedChanged

        '
        ' Abre o ecrã para indicar a área
        ' que fica gravada para as capturas seguintes.
        '
        If Radiobutton6.Checked Then
            Me.Hide()
            FadeScreen.GravarCoordenadas = True
            FadeScreen.Show()
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click

        If RadioButton5.Checked Then
            '
            ' Cada captura é indicada no ecrã.
            '
            Me.Hide()
            FadeScreen.GravarCoordenadas = False
            FadeScreen.Show()
        Else
            '
            ' Captura a área gravada.
            '
            If Engine.AreaIndicada.Width <= 0 Or Engine.AreaIndicada.Height <= 0 Then MsgBox(DLinguagem.MsgBoxArea_1) : Exit Sub
            Using Bmp As Bitmap = Engine.ObterImagem(Screen.PrimaryScreen.Bounds, Me), Area As Image = Engine.ObterImagemAlterada(Bmp)
                FadeScreen.GuardarCaptura(Area)
            End Using
        End If

    End Sub
End Class
