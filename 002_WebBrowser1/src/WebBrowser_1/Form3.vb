Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Namespace WebBrowser_1
Public Class Form3

    ''' <summary>
    ''' Download failures, such as a bad address, are shown here and leave txtHTML unchanged.
    ''' </summary>
    Private Sub btnHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHTML.Click
        Try
            ' chama a função para obter o código HTML da página
            txtHTML.Text = pegaHTML(txtURL.Text)
        Catch ex As Exception
            MessageBox.Show(" Erro : " + ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnExtraiLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtraiLinks.Click
        Dim listaLinks As ArrayList
        Dim i As Integer
        Try
            ' chama a função que extrai os links do HTML
            listaLinks = extraiLinks(txtHTML.Text)
            ' exibe os links extraídos do HTML
            lbLinks.Items.Clear()
            For i = 0 To listaLinks.Count - 1
                lbLinks.Items.Add(listaLinks(i).ToString())
            Next
        Catch ex As Exception
            MessageBox.Show(" Erro : " + ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnExtraiImagens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtraiImagens.Click
        Dim listaImagens As ArrayList
        Dim i As Integer
        Try
            ' chama a função que extrai as imagens do HTML
            listaImagens = extraiImagens(txtHTML.Text)
            ' exibe as imagens extraídas do HTML
            lbImagens.Items.Clear()
            For i = 0 To listaImagens.Count - 1
                lbImagens.Items.Add(listaImagens(i).ToString())
            Next
        Catch ex As Exception
            MessageBox.Show(" Erro : " + ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Function pegaHTML(ByVal URL As String) As String
        Try
            Using objWC As WebClient = New WebClient()
                ' faz o download dos bytes
                Dim bytes_Response() As Byte = objWC.DownloadData(URL)
                ' transforma em string
                Return New UTF8Encoding().GetString(bytes_Response)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function extraiLinks(ByVal HTML As String) As ArrayList
        Dim matches As Match
        Dim listaLinks As New ArrayList
        Dim LINK As String
        Try
            ' localiza as TAGS A e procura por suas ocorrências
            Dim oReg As New Regex("a.*?href\s*=\s*(?:""(?<1>[^""]*)""|(?<1>[^\s>]+))", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
            matches = oReg.Match(HTML)
            While matches.Success
                ' separa o link da tag
                LINK = matches.Groups(1).ToString()
                ' adiciona cada link extraído à lista 
                listaLinks.Add(LINK)
                ' NextMatch resumes after the current match, so matches never overlap.
                matches = matches.NextMatch
            End While
            Return listaLinks
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function extraiImagens(ByVal HTML As String) As ArrayList
        Dim matches As Match
        Dim listaImagens As New ArrayList
        Dim LINK As String
        Try
            ' localiza as TAGS IMG e procura por suas ocorrências
            Dim oReg As New Regex("img.*?src\s*=\s*(?:""(?<1>[^""]*)""|(?<1>[^\s>]+))", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
            matches = oReg.Match(HTML)
            While matches.Success
                ' separa o caminho da imagem do restante da tag
                LINK = matches.Groups(1).ToString()
                ' adiciona cada imagem extraída à lista 
                listaImagens.Add(LINK)
                matches = matches.NextMatch
            End While
            Return listaImagens
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnCriarAtalho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCriarAtalho.Click
        Try
            CriarAtalho("MeuSite", "http://www.meusite.example")
        Catch ex As Exception
            MessageBox.Show(" Erro : " + ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CriarAtalho(ByVal titulo As String, ByVal url As String)
        Dim pasta As String
        Try
            ' obtem o caminho da pasta favoritos do user
            pasta = Environment.GetFolderPath(Environment.SpecialFolder.Favorites)
            ' CreateText overwrites an existing shortcut of the same name, and titulo must be a
            ' valid file name.
            Dim sw As StreamWriter = File.CreateText(pasta + "\" + titulo + ".url")
            ' The [InternetShortcut] section line must come before the URL= line.
            sw.WriteLine("[InternetShortcut]")
            sw.WriteLine("URL=" + url)
            sw.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
End Namespace
