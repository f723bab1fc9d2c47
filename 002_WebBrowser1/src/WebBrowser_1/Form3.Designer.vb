Namespace WebBrowser_1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtHTML = New System.Windows.Forms.TextBox()
        Me.btnHTML = New System.Windows.Forms.Button()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.btnExtraiLinks = New System.Windows.Forms.Button()
        Me.btnExtraiImagens = New System.Windows.Forms.Button()
        Me.lbLinks = New System.Windows.Forms.ListBox()
        Me.lbImagens = New System.Windows.Forms.ListBox()
        Me.btnCriarAtalho = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtHTML
        '
        Me.txtHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTML.Location = New System.Drawing.Point(12, 78)
        Me.txtHTML.Multiline = True
        Me.txtHTML.Name = "txtHTML"
        Me.txtHTML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHTML.Size = New System.Drawing.Size(556, 182)
        Me.txtHTML.TabIndex = 5
        '
        'btnHTML
        '
        Me.btnHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHTML.Location = New System.Drawing.Point(12, 48)
        Me.btnHTML.Name = "btnHTML"
        Me.btnHTML.Size = New System.Drawing.Size(556, 23)
        Me.btnHTML.TabIndex = 4
        Me.btnHTML.Text = "Clique aqui para obter o código HTML da página"
        Me.btnHTML.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURL.Location = New System.Drawing.Point(12, 21)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(556, 21)
        Me.txtURL.TabIndex = 3
        Me.txtURL.Text = "http://www.uol.com.br"
        '
        'btnExtraiLinks
        '
        Me.btnExtraiLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExtraiLinks.Location = New System.Drawing.Point(13, 267)
        Me.btnExtraiLinks.Name = "btnExtraiLinks"
        Me.btnExtraiLinks.Size = New System.Drawing.Size(274, 37)
        Me.btnExtraiLinks.TabIndex = 6
        Me.btnExtraiLinks.Text = "Extrair Links do HTML"
        Me.btnExtraiLinks.UseVisualStyleBackColor = True
        '
        'btnExtraiImagens
        '
        Me.btnExtraiImagens.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExtraiImagens.Location = New System.Drawing.Point(293, 267)
        Me.btnExtraiImagens.Name = "btnExtraiImagens"
        Me.btnExtraiImagens.Size = New System.Drawing.Size(275, 37)
        Me.btnExtraiImagens.TabIndex = 6
        Me.btnExtraiImagens.Text = "Extrair Imagens do HTML"
        Me.btnExtraiImagens.UseVisualStyleBackColor = True
        '
        'lbLinks
        '
        Me.lbLinks.FormattingEnabled = True
        Me.lbLinks.Location = New System.Drawing.Point(12, 310)
        Me.lbLinks.Name = "lbLinks"
        Me.lbLinks.Size = New System.Drawing.Size(275, 212)
        Me.lbLinks.TabIndex = 7
        '
        'lbImagens
        '
        Me.lbImagens.FormattingEnabled = True
        Me.lbImagens.Location = New System.Drawing.Point(293, 310)
        Me.lbImagens.Name = "lbImagens"
        Me.lbImagens.Size = New System.Drawing.Size(275, 212)
        Me.lbImagens.TabIndex = 7
        '
        'btnCriarAtalho
        '
        Me.btnCriarAtalho.Location = New System.Drawing.Point(426, 526)
        Me.btnCriarAtalho.Name = "btnCriarAtalho"
        Me.btnCriarAtalho.Size = New System.Drawing.Size(142, 29)
        Me.btnCriarAtalho.TabIndex = 8
        Me.btnCriarAtalho.Text = "Criar Atalho em favoritos"
        Me.btnCriarAtalho.UseVisualStyleBackColor = True
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(578, 561)
        Me.Controls.Add(Me.btnCriarAtalho)
        Me.Controls.Add(Me.lbImagens)
        Me.Controls.Add(Me.lbLinks)
        Me.Controls.Add(Me.btnExtraiImagens)
        Me.Controls.Add(Me.btnExtraiLinks)
        Me.Controls.Add(Me.txtHTML)
        Me.Controls.Add(Me.btnHTML)
        Me.Controls.Add(Me.txtURL)
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extraindo Links e Imagens do HTML"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtHTML As TextBox
    Friend WithEvents btnHTML As Button
    Friend WithEvents txtURL As TextBox
    Friend WithEvents btnExtraiLinks As Button
    Friend WithEvents btnExtraiImagens As Button
    Friend WithEvents lbLinks As ListBox
    Friend WithEvents lbImagens As ListBox
    Friend WithEvents btnCriarAtalho As Button
End Class
End Namespace
