' Drives Form1 through its controls, with test topics in the Passos folder beside the test host.
Public Class Form1Testes
    Implements IDisposable

    ''' <summary>
    ''' Each test's topic folders are created under this folder beside the test host, which is the
    ''' tree the form is expected to show.
    ''' </summary>
    Private ReadOnly passos As String = Path.Combine(Application.StartupPath, "Passos")
    ''' <summary>
    ''' Records every folder that Topico creates so that Dispose can delete it recursively after the
    ''' test.
    ''' </summary>
    Private ReadOnly pastas As New List(Of String)
    ''' <summary>
    ''' Stays Nothing until Abrir runs, which is why Dispose checks it before disposing.
    ''' </summary>
    Private form As AplicPassos.Form1

    ''' <summary>
    ''' Creates the topic folder, registers it for cleanup, and writes each named file empty,
    ''' because only file names matter to the listing tests; returns the folder so callers can add
    ''' real content.
    ''' </summary>
    Private Function Topico(nome As String, ParamArray ficheiros() As String) As String
        Dim pasta As String = Path.Combine(passos, nome)
        Directory.CreateDirectory(pasta)
        pastas.Add(pasta)
        For Each ficheiro In ficheiros
            File.WriteAllText(Path.Combine(pasta, ficheiro), "")
        Next
        Return pasta
    End Function

    ' A 400 x 300 step, red on its left half and blue on its right half.
    Private Sub Png(pasta As String, nome As String)
        Using imagem As New Bitmap(400, 300)
            Using grafico = Graphics.FromImage(imagem)
                grafico.FillRectangle(Brushes.Red, 0, 0, 200, 300)
                grafico.FillRectangle(Brushes.Blue, 200, 0, 200, 300)
            End Using
            ' The lower-case .png extension is what turns the file into a step row in the lower
            ' tree.
            imagem.Save(Path.Combine(pasta, nome & ".png"), Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Every test writes its topic files before calling this, so they already exist when the form
    ''' opens.
    ''' </summary>
    Private Sub Abrir()
        form = New AplicPassos.Form1()
        form.Show()
    End Sub

    Private Function Controlo(Of T As Control)(nome As String) As T
        ' Searches nested containers too, such as SplitContainer panels; a missing name fails at
        ' (0) and a wrong control type fails in CType.
        Return CType(form.Controls.Find(nome, True)(0), T)
    End Function

    Private Function Filho(no As TreeNode, texto As String) As TreeNode
        ' Matches direct children only, and First throws if no child has exactly that text.
        Return no.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = texto)
    End Function

    ' Picks a topic in the upper tree and returns the lower tree's topic row.
    Private Function Escolher(nome As String) As TreeNode
        Dim arvore = Controlo(Of TreeView)("tvPassos")
        arvore.SelectedNode = Filho(arvore.Nodes(0), nome)
        ' After the selection, the lower tree is expected to hold the chosen topic as its single
        ' root row.
        Return Controlo(Of TreeView)("tvPassos2").Nodes(0)
    End Function

    Private Sub EscolherPasso(nome As String, passo As String)
        Controlo(Of TreeView)("tvPassos2").SelectedNode = Filho(Escolher(nome), passo)
    End Sub

    <Fact>
    Public Sub Arranque_ListaOsTopicosOrdenados()
        ' The names are given out of order so the assertion below proves the form sorts them.
        For Each nome In {"Eco", "Alfa", "Delta", "Bravo", "Charlie"}
            Topico(nome)
        Next
        Abrir()
        Dim raiz = Controlo(Of TreeView)("tvPassos").Nodes(0)
        Assert.Equal("Passos", form.Text)
        Assert.Equal("PASSOS", raiz.Text)
        Assert.True(raiz.IsExpanded)
        Assert.Equal({"Alfa", "Bravo", "Charlie", "Delta", "Eco"}, raiz.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' The splitter is expected at 6.5 row heights, rounded by CInt to the nearest even
        ' integer; a 17-pixel row gives 110.5, which becomes 110.
        Assert.Equal(CInt(raiz.Bounds.Height * 6.5), Controlo(Of SplitContainer)("SplitTreeViews").SplitterDistance)
    End Sub

    <Fact>
    Public Sub Topico_ListaPassosEFerramentasELimpaOPasso()
        ' Steps are out of order, and the .txt file and upper-case FOTO.PNG are expected to be
        ' left out; the .exe is expected to appear as a tool row with a "!" prefix and no
        ' extension.
        Topico("Impressora", "passo2.png", "passo1.png", "ferramenta.exe", "passo1.txt", "FOTO.PNG")
        Abrir()
        Dim nota = Controlo(Of RichTextBox)("txtComentário")
        Dim imagem = Controlo(Of PictureBox)("picPasso")
        ' Stale note and image are seeded so the assertions show that picking a topic clears both.
        nota.Text = "antiga"
        imagem.Image = New Bitmap(1, 1)
        Dim raiz = Escolher("Impressora")
        Assert.Equal("Impressora", raiz.Text)
        Assert.Equal({"!ferramenta", "passo1", "passo2"}, raiz.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("", nota.Text)
        Assert.Null(imagem.Image)

        nota.Text = "antiga"
        imagem.Image = New Bitmap(1, 1)
        Dim arvore = Controlo(Of TreeView)("tvPassos")
        ' Picking the PASSOS root is expected to clear them as well.
        arvore.SelectedNode = arvore.Nodes(0)
        Assert.Equal("", nota.Text)
        Assert.Null(imagem.Image)
    End Sub

    <Fact>
    Public Sub Passo_MostraImagemENota()
        Dim pasta = Topico("Impressora")
        Png(pasta, "passo1")
        Png(pasta, "passo2")
        ' LF separators give five entries in Lines.
        File.WriteAllText(Path.Combine(pasta, "passo1.txt"), "l1" & vbLf & "l2" & vbLf & "l3" & vbLf & "l4" & vbLf & "l5")
        Abrir()
        Dim nota = Controlo(Of RichTextBox)("txtComentário")
        Dim imagem = Controlo(Of PictureBox)("picPasso")
        EscolherPasso("Impressora", "passo1")
        Assert.Equal(New Size(400, 300), imagem.Image.Size)
        Assert.Equal({"l1", "l2", "l3", "l4", "l5"}, nota.Lines)
        ' The note box is expected to grow taller than two text lines to fit a five-line note.
        Assert.True(nota.Height > 2 * nota.Font.Height)

        Dim arvore = Controlo(Of TreeView)("tvPassos2")
        ' passo2 has no .txt beside it, so its image shows while the note stays empty.
        arvore.SelectedNode = Filho(arvore.Nodes(0), "passo2")
        Assert.NotNull(imagem.Image)
        Assert.Equal("", nota.Text)

        arvore.SelectedNode = arvore.Nodes(0)
        Assert.Null(imagem.Image)
        Assert.Equal("", nota.Text)
    End Sub

    <Fact>
    Public Sub Zoom_CliquesERodaMostramMetadeDentroDaImagem()
        Png(Topico("Impressora"), "passo1")
        Abrir()
        EscolherPasso("Impressora", "passo1")
        Dim imagem = Controlo(Of PictureBox)("picPasso")
        ' OnMouseClick and OnMouseWheel are protected, so they are called by reflection, with the
        ' point given as fractions of the box size.
        Dim evento = Sub(nome As String, botao As MouseButtons, fx As Double, fy As Double, delta As Integer)
                         GetType(Control).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(imagem,
                             {New MouseEventArgs(botao, 1, CInt(imagem.Width * fx), CInt(imagem.Height * fy), delta)})
                     End Sub
        ' Samples the displayed bitmap at fractions of its own size, so the result reflects the
        ' crop and not the box.
        Dim cor = Function(fx As Double, fy As Double) CType(imagem.Image, Bitmap).GetPixel(CInt(imagem.Image.Width * fx), CInt(imagem.Image.Height * fy)).ToArgb()
        Dim vermelho = Color.Red.ToArgb(), azul = Color.Blue.ToArgb()

        ' At image x 140 half the width spans 40 to 240 (a quarter would span 90 to 190).
        For vez = 1 To 2
            ' Fraction 0.7 of the crop 40 to 240 lands at x 180, which is red, and 0.9 lands at x
            ' 220, which is blue; a second click must give the same result, because a quarter crop
            ' would put 0.9 at x 180, which is red.
            evento("OnMouseClick", MouseButtons.Left, 0.35, 0.5, 0)
            Assert.Equal(vermelho, cor(0.7, 0.5))
            Assert.Equal(azul, cor(0.9, 0.5))
        Next
        ' A right click restores the full image: 0.3 lands at x 120 (red) and 0.7 at x 280 (blue).
        evento("OnMouseClick", MouseButtons.Right, 0.35, 0.5, 0)
        Assert.Equal(vermelho, cor(0.3, 0.5))
        Assert.Equal(azul, cor(0.7, 0.5))
        ' Near the corner the crop is moved back inside the image, so all of it is blue.
        evento("OnMouseClick", MouseButtons.Left, 1, 1, 0)
        ' The clamped crop spans x 200 to 400, so every sample is blue.
        Assert.Equal(azul, cor(0.25, 0.25))
        Assert.Equal(azul, cor(0.75, 0.75))

        ' Wheeling up acts like a right click, and wheeling down below acts like a left click.
        evento("OnMouseWheel", MouseButtons.None, 0.35, 0.5, 120)
        Assert.Equal(vermelho, cor(0.3, 0.5))
        Assert.Equal(azul, cor(0.7, 0.5))
        evento("OnMouseWheel", MouseButtons.None, 0.35, 0.5, -120)
        Assert.Equal(vermelho, cor(0.7, 0.5))
        Assert.Equal(azul, cor(0.9, 0.5))
    End Sub

    <Fact>
    Public Sub Ferramenta_ArrancaEMostraANota()
        Dim pasta = Topico("Impressora")
        Dim marca = Path.Combine(pasta, "correu")
        Dim ferramenta = Path.Combine(pasta, "x.exe")
        ' The tool is a shell script that creates a marker file, so this test needs a host with sh
        ' and chmod.
        File.WriteAllText(ferramenta, "#!/bin/sh" & vbLf & "touch '" & marca & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x '" & ferramenta & "'").WaitForExit()
        File.WriteAllText(Path.Combine(pasta, "!x.txt"), "nota x")
        Abrir()
        ' Picking the tool row is expected both to show "!x.txt" and to start the script.
        EscolherPasso("Impressora", "!x")
        Assert.Equal("nota x", Controlo(Of RichTextBox)("txtComentário").Text)
        Dim imagem = Controlo(Of PictureBox)("picPasso")
        Assert.Null(imagem.Image)
        ' A click on the box while a tool is picked has no PNG to zoom and leaves it empty.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(imagem,
            {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        Assert.Null(imagem.Image)
        ' The script runs as a separate process, so the test polls for the marker every 100 ms for
        ' up to ten seconds.
        Dim limite = Date.Now.AddSeconds(10)
        While Not File.Exists(marca) AndAlso Date.Now < limite
            Threading.Thread.Sleep(100)
        End While
        Assert.True(File.Exists(marca))
    End Sub

    <Fact>
    Public Sub Guardar_EscreveANotaDoPassoSelecionado()
        Dim pasta = Topico("Impressora")
        Png(pasta, "passo1")
        Abrir()
        Dim nota = Controlo(Of RichTextBox)("txtComentário")
        Dim guardar = Controlo(Of Button)("btnGuardar")
        Dim raiz = Escolher("Impressora")
        ' Saving with no selection, or with the topic row selected, must write no .txt file.
        For Each selecionado In {Nothing, raiz}
            raiz.TreeView.SelectedNode = selecionado
            nota.Text = "sem passo"
            guardar.PerformClick()
            Assert.Empty(Directory.GetFiles(pasta, "*.txt"))
        Next

        EscolherPasso("Impressora", "passo1")
        nota.Text = "nova nota"
        guardar.PerformClick()
        ' The note is saved under the step's name with the exact text, and no newline is added.
        Assert.Equal("nova nota", File.ReadAllText(Path.Combine(pasta, "passo1.txt")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before its folders are deleted.
        If form IsNot Nothing Then form.Dispose()
        For Each pasta In pastas
            Directory.Delete(pasta, True)
        Next
    End Sub
End Class
