' Browses step-by-step guides stored under the application's Passos folder. Each subfolder is a
' topic listed in tvPassos; selecting a topic fills tvPassos2 with its .png steps and its .exe
' programs, which are marked with a leading "!". Choosing a step shows its image or launches its
' program, and loads a same-named .txt file into the comment box, which btnGuardar writes back.
' Clicks and the wheel on the picture switch sngZoom between 1 and 0.5, and atualizarImagem
' redraws a crop of the file around the pointer. Node texts double as file names, so every path is
' rebuilt from the topic text plus the step text.
Imports System.IO
Imports System.Environment
Imports System.Drawing.Image
Public Class Form1
    Const DIR_PASSOS = "\Passos\"
    ''' <summary>
    ''' Starts at 1 and returns to 1 whenever a new image loads. The handlers only halve it from 1
    ''' or double it from 0.5, so it only ever holds 1 or 0.5.
    ''' </summary>
    Dim sngZoom As Single

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim diretoriaPassos As New DirectoryInfo(Application.StartupPath & DIR_PASSOS)
        Dim diretoriasTopicos() As DirectoryInfo = diretoriaPassos.GetDirectories()
        Dim diretoriaTopico As DirectoryInfo
        tvPassos.Nodes.Clear()
        tvPassos.Nodes.Add(New TreeNode("PASSOS"))

        For Each diretoriaTopico In diretoriasTopicos
            tvPassos.Nodes(0).Nodes.Add(New TreeNode(diretoriaTopico.Name))
        Next diretoriaTopico
        tvPassos.Sort()
        tvPassos.Nodes(0).Expand()
        ' Rows share one height, so this leaves room for the root, each topic and half a spare
        ' row. For example, 4 topics at 16 px give 16 × 5.5 = 88.
        SplitTreeViews.SplitterDistance = (tvPassos.Nodes(0).Bounds.Height * (tvPassos.Nodes(0).GetNodeCount(False) + 1.5))
        sngZoom = 1.0
    End Sub

    Private Sub tvPassos_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPassos.AfterSelect
        ' Only topic nodes rebuild the step tree; selecting the PASSOS root just clears the step
        ' view below.
        If Not IsNothing(e.Node.Parent) Then
            tvPassos2.Nodes.Clear()

            tvPassos2.Nodes.Add(New TreeNode(e.Node.Text))
            Dim diretoriaTopico As New DirectoryInfo(Application.StartupPath & DIR_PASSOS & e.Node.Text)
            Dim ficheiros As FileInfo()
            Dim ficheiro As FileInfo

            ficheiros = diretoriaTopico.GetFiles()
            For Each ficheiro In ficheiros
                If ficheiro.Extension = ".png" Then
                    ' InStr is 1-based, so for "passo1.png" it returns 7, and Left keeps 6
                    ' characters: "passo1".
                    tvPassos2.Nodes(0).Nodes.Add(New TreeNode(Strings.Left(ficheiro.Name, InStr(ficheiro.Name, ficheiro.Extension) - 1)))
                End If
                If ficheiro.Extension = ".exe" Then
                    ' The "!" prefix tells later handlers to launch the program instead of showing
                    ' an image. Its comment file is therefore also named with the "!".
                    tvPassos2.Nodes(0).Nodes.Add(New TreeNode("!" & Strings.Left(ficheiro.Name, InStr(ficheiro.Name, ficheiro.Extension) - 1)))
                End If
            Next
            tvPassos2.Sort()
            tvPassos2.Nodes(0).Expand()
        End If
        tvPassos2.SelectedNode = Nothing
        picPasso.Image = Nothing
        txtComentário.Clear()
    End Sub

    Private Sub tvPassos2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPassos2.AfterSelect
        If Not IsNothing(e.Node.Parent) Then

            Dim DiretoriaFicheiro As String = Application.StartupPath & DIR_PASSOS & e.Node.Parent.Text & "\" & e.Node.Text
            ' This still runs with the "!" in the name, matching the file btnGuardar writes for
            ' program steps.
            If My.Computer.FileSystem.FileExists(DiretoriaFicheiro & ".txt") Then
                txtComentário.Text = File.ReadAllText(DiretoriaFicheiro & ".txt")
            Else
                txtComentário.Clear()
            End If
            If Strings.Left(e.Node.Text, 1) <> "!" Then
                picPasso.Image = System.Drawing.Image.FromFile((DiretoriaFicheiro & ".png").Replace("\", Path.DirectorySeparatorChar))
                ' A newly shown image starts unzoomed, so the next click or wheel step halves from
                ' 1.
                sngZoom = 1
            Else
                picPasso.Image = Nothing
                ' Drops the leading "!" to recover the real executable name.
                DiretoriaFicheiro = Application.StartupPath & DIR_PASSOS & e.Node.Parent.Text & "\" & Strings.Right(e.Node.Text, e.Node.Text.Length - 1)
                Process.Start(DiretoriaFicheiro & ".exe")
            End If
        Else
            picPasso.Image = Nothing
            txtComentário.Clear()
        End If

    End Sub
    Private Sub atualizarImagem(ByVal x As Long, ByVal y As Long)
        If Not IsNothing(tvPassos2.SelectedNode) AndAlso Not IsNothing(tvPassos2.SelectedNode.Parent) AndAlso Strings.Left(tvPassos2.SelectedNode.Text, 1) <> "!" Then
            Dim novaImagem As Bitmap
            Dim novaImagemLocal As Bitmap
            Dim grafico As Graphics
            Dim areaDestino As Rectangle
            Dim areaCorte As Rectangle
            Dim DiretoriaFicheiro As String = Application.StartupPath & DIR_PASSOS & tvPassos2.SelectedNode.Parent.Text & "\" & tvPassos2.SelectedNode.Text & ".png"

            Dim novaWidth As Long
            Dim novaHeight As Long
            ' Copying into a new Bitmap inside Using lets the file be released when the Using
            ' block ends. The later Dispose then only frees the in-memory copy.
            Using imagemFicheiro As Image = Image.FromFile(DiretoriaFicheiro.Replace("\", Path.DirectorySeparatorChar))
                novaImagemLocal = New Bitmap(imagemFicheiro)
            End Using
            novaImagem = New Bitmap(picPasso.Width, picPasso.Height) 'nova imagem com as dimensões do PictureBox

            grafico = Graphics.FromImage(novaImagem) ''novo gráfico
            If sngZoom < 1 Then

                novaWidth = novaImagemLocal.Width * sngZoom
                novaHeight = novaImagemLocal.Height * sngZoom

                'área retangular de onde irá cortar a imagem no zoom
                x *= (novaImagemLocal.Width / picPasso.Width)
                y *= (novaImagemLocal.Height / picPasso.Height)

                ' Centres the crop on the pointer, then clamps it inside the image. Continuing the
                ' example at zoom 0.5, the crop is 400×300: Left = 200 − 200 = 0, and top = 100 −
                ' 150 = −50, clamped to 0.
                Dim Left As Long = x - (novaWidth \ 2)
                If Left < 0 Then
                    Left = 0
                ElseIf Left + novaWidth > novaImagemLocal.Width Then
                    Left = novaImagemLocal.Width - novaWidth
                End If

                Dim top As Long = y - (novaHeight \ 2)
                If top < 0 Then
                    top = 0
                ElseIf top + novaHeight > novaImagemLocal.Height Then
                    top = novaImagemLocal.Height - novaHeight
                End If
                areaCorte = New Rectangle(Left, top, novaWidth, novaHeight)

            Else
                ' sngZoom is 1 here, so the crop is the whole image.
                areaCorte = New Rectangle(0, 0, novaImagemLocal.Width * sngZoom, novaImagemLocal.Height * sngZoom)
            End If

            'com essas duas variáveis, desenhamos a imagem no novo gráfico
            areaDestino = New Rectangle(0, 0, picPasso.Width, picPasso.Height)
            ' Stretches the crop to fill the box-sized bitmap, which is what produces the
            ' magnification.
            grafico.DrawImage(novaImagemLocal, areaDestino, areaCorte, GraphicsUnit.Pixel)
            grafico.Dispose()

            'mostramos a imagem no PictureBox
            Dim imagemAntiga As Image = picPasso.Image
            picPasso.Image = novaImagem
            ' The old image is disposed only after the box holds the new one, so the control never
            ' paints a disposed image.
            If Not IsNothing(imagemAntiga) Then imagemAntiga.Dispose()
            picPasso.SizeMode = PictureBoxSizeMode.Zoom
            novaImagemLocal.Dispose()
            novaImagemLocal = Nothing
            novaImagem = Nothing
        End If
    End Sub

    Private Sub picPasso_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPasso.MouseClick
        Select Case e.Button
            Case MouseButtons.Left
                ' Halving stops at 0.5: from 1 it becomes 0.5, and 0.5 is not above 0.5.
                If sngZoom > 0.5 Then
                    sngZoom = sngZoom * 0.5
                End If
            Case MouseButtons.Right
                If sngZoom < 1 Then
                    ' Dividing by 0.5 doubles the value, returning 0.5 to 1.
                    sngZoom = sngZoom / 0.5
                End If
        End Select
        atualizarImagem(e.X, e.Y)
    End Sub

    Private Sub picPasso_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPasso.MouseEnter
        ' Mouse wheel events go to the focused control, so focusing on hover lets
        ' picPasso_MouseWheel fire.
        picPasso.Focus()
    End Sub
    Private Sub picPasso_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPasso.MouseWheel
        ' Wheeling toward the user (negative delta) zooms in; wheeling away zooms out.
        If e.Delta < 0 Then
            If sngZoom > 0.5 Then
                sngZoom = sngZoom * 0.5
            End If
        Else
            If sngZoom < 1 Then
                sngZoom = sngZoom / 0.5
            End If
        End If
        atualizarImagem(e.X, e.Y)
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        If IsNothing(tvPassos2.SelectedNode) OrElse IsNothing(tvPassos2.SelectedNode.Parent) Then
            Exit Sub
        End If
        ' Uses the node text as it stands, so program steps save to the "!"-prefixed .txt that
        ' tvPassos2_AfterSelect reads.
        Dim DiretoriaFicheiro As String = Application.StartupPath & DIR_PASSOS & tvPassos2.SelectedNode.Parent.Text & "\" & tvPassos2.SelectedNode.Text & ".txt"
        File.WriteAllText(DiretoriaFicheiro, txtComentário.Text)
    End Sub

    Private Sub txtComentário_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComentário.TextChanged
        ' Sizes the comment pane to its line count times the client height of
        ' txtTamanhoLinhaTexto, which serves as one line's height. Empty text gives zero lines and
        ' a distance of 0.
        SplitInformação.SplitterDistance = txtComentário.Lines.Length * txtTamanhoLinhaTexto.ClientSize.Height
    End Sub
End Class
