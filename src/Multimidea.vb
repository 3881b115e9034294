''' <summary>
''' Shows a scrollable grid of media files from one library folder and writes the clicked file into
''' the chat page's HTML. Load collects the files, then builds a 100x100 tile with a caption for
''' each one. Each tile's Name holds its index into the file lists. A click turns that index back
''' into a file name and stores the relative path in Tela.MultiArq. IncluirMM then updates the chat
''' page's elements and closes the window.
''' </summary>
Public Class Multimidea

    ''' <summary>
    ''' Holds full paths, while listN holds bare file names. The two lists share indexes, and tiles
    ''' find their file by that index.
    ''' </summary>
    Private list As ArrayList
    Private listN As ArrayList

    Public Sub New()
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom
        Panel1.Location = New Point(10, 10)
        Panel1.Size = New Size(645, 600)
        Panel1.AutoScroll = True
        Size = New Size(680, 650)
        TopMost = True
        Me.Controls.Add(Panel1)
    End Sub

    Private Sub Multimidea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When a statement fails, such as a missing folder or an unreadable image, execution moves
        ' on to the next statement, so the grid shows whatever loaded.
        On Error Resume Next
        list = New ArrayList
        listN = New ArrayList
        Dim d As New IO.DirectoryInfo(Tela.Diretorio & "\Bibliotecas\" & Tela.MultiDir)
        Dim Extensoes As String()
        Extensoes = New String() {"*.jpeg", "*.jpg", "*.gif", "*.wav", "*.ico"}
        ' Files are grouped by pattern order, so all JPEGs come before GIFs and so on.
        For Each Extensao As String In Extensoes
            Dim Arquivos As IO.FileInfo() = d.GetFiles(Extensao)
            For Each Arquivo As IO.FileInfo In Arquivos
                list.Add(Arquivo.FullName)
                listN.Add(Arquivo.Name)
            Next
        Next
        Dim x As Integer = 0
        Dim y As Integer = 0
        For i = 0 To list.Count - 1

            Dim Textos As New Label
            Textos.Location = New Point(x, y + 102)
            Textos.Text = listN(i).ToString
            Dim PictureBox1 As New PictureBox
            PictureBox1.Location = New Point(x, y)
            PictureBox1.Size = New Size(100, 100)
            ' WAV files have no image, so they get a fixed audio icon instead of a thumbnail.
            If Textos.Text.ToLower().Contains(".wav") Then
                Dim icone As New IO.FileStream(Tela.Diretorio & "\imagens\audio-x-wav.png", IO.FileMode.Open)
                PictureBox1.Image = New Bitmap(Image.FromStream(icone))
                icone.Close()
            Else
                PictureBox1.Image = Thumbnail(list.Item(i).ToString)
            End If

            PictureBox1.Name = i.ToString
            AddHandler PictureBox1.Click, AddressOf PictureBoxes_Click
            Panel1.Controls.Add(PictureBox1)
            Panel1.Controls.Add(Textos)

            ' Tiles are spaced 105 px apart. x runs 0, 105 … 525, then 630 exceeds 600 and wraps
            ' to a new row, giving six tiles per row. Each caption sits at y+102, just under its
            ' picture.
            x = x + 105
            If x > 600 Then
                x = 0
                y = y + 105
            End If

        Next
    End Sub

    ''' <summary>
    ''' Scales the file to exactly 100x100, ignoring its aspect ratio. The full-size image is
    ''' disposed so only the thumbnail is kept.
    ''' </summary>
    Private Function Thumbnail(ByVal caminho As String) As Bitmap
        Dim x As Bitmap = Image.FromFile(caminho)
        Dim y As Bitmap = x.GetThumbnailImage(100, 100, Nothing, Nothing)
        x.Dispose()
        Return y
    End Function

    Private Sub PictureBoxes_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim PictureBox As PictureBox = CType(sender, PictureBox)
        Dim i As Integer = Convert.ToInt32(PictureBox.Name)
        ' The stored path is relative to the Bibliotecas folder: MultiDir\name.
        Tela.MultiArq = Tela.MultiDir & "\" & listN.Item(i).ToString
        IncluirMM(Tela.MultiArq)

    End Sub

    ''' <summary>
    ''' Points MultiMCopia's SRC at the preview (the audio icon for WAV) and puts the relative path
    ''' in MultimidiaX's VALUE.
    ''' </summary>
    Private Sub IncluirMM(ByVal MM As String)
        Dim DocHTML As HtmlDocument
        DocHTML = Tela.ChatTela.Document
        If MM.ToLower().Contains(".wav") Then
            DocHTML.GetElementById("MultiMCopia").SetAttribute("SRC", Tela.Diretorio & "\imagens\audio-x-wav.png")
        Else
            DocHTML.GetElementById("MultiMCopia").SetAttribute("SRC", Tela.Diretorio & "\Bibliotecas\" & MM)
        End If
        DocHTML.GetElementById("MultimidiaX").SetAttribute("VALUE", MM)
        DocHTML = Nothing
        Me.Close()
    End Sub

End Class
