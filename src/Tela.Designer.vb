<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tela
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
        Me.components = New System.ComponentModel.Container()
        Me.ChatTela = New System.Windows.Forms.WebBrowser()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguraçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportarDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConexaoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FicarOnlineToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerChat = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.UOnline = New System.Windows.Forms.WebBrowser()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TimerPubli = New System.Windows.Forms.Timer(Me.components)
        Me.ImportarFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ExportarFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.AjudaMChat = New System.Windows.Forms.WebBrowser()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChatTela
        '
        Me.ChatTela.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChatTela.IsWebBrowserContextMenuEnabled = False
        Me.ChatTela.Location = New System.Drawing.Point(3, 3)
        Me.ChatTela.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ChatTela.Name = "ChatTela"
        Me.ChatTela.ScriptErrorsSuppressed = True
        Me.ChatTela.ScrollBarsEnabled = False
        Me.ChatTela.Size = New System.Drawing.Size(854, 449)
        Me.ChatTela.TabIndex = 0
        Me.ChatTela.WebBrowserShortcutsEnabled = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.ConexaoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(868, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfiguraçõesToolStripMenuItem, Me.ExportarMenuItem, Me.ImportarDadosToolStripMenuItem, Me.SairToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.ArquivoToolStripMenuItem.Text = "&Arquivo"
        '
        'ConfiguraçõesToolStripMenuItem
        '
        Me.ConfiguraçõesToolStripMenuItem.Name = "ConfiguraçõesToolStripMenuItem"
        Me.ConfiguraçõesToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ConfiguraçõesToolStripMenuItem.Text = "&Configurações"
        '
        'ExportarMenuItem
        '
        Me.ExportarMenuItem.Name = "ExportarMenuItem"
        Me.ExportarMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ExportarMenuItem.Text = "Exportar Dados"
        '
        'ImportarDadosToolStripMenuItem
        '
        Me.ImportarDadosToolStripMenuItem.Name = "ImportarDadosToolStripMenuItem"
        Me.ImportarDadosToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ImportarDadosToolStripMenuItem.Text = "Importar Dados"
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SairToolStripMenuItem.Text = "&Sair"
        '
        'ConexaoToolStripMenuItem
        '
        Me.ConexaoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FicarOnlineToolStripMenuItem1})
        Me.ConexaoToolStripMenuItem.Name = "ConexaoToolStripMenuItem"
        Me.ConexaoToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ConexaoToolStripMenuItem.Text = "Cone&xão"
        '
        'FicarOnlineToolStripMenuItem1
        '
        Me.FicarOnlineToolStripMenuItem1.Name = "FicarOnlineToolStripMenuItem1"
        Me.FicarOnlineToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.FicarOnlineToolStripMenuItem1.Text = "Ficar &Online"
        '
        'TimerChat
        '
        Me.TimerChat.Interval = 2000
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(868, 481)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UOnline)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(860, 455)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Online"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'UOnline
        '
        Me.UOnline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UOnline.IsWebBrowserContextMenuEnabled = False
        Me.UOnline.Location = New System.Drawing.Point(3, 3)
        Me.UOnline.MinimumSize = New System.Drawing.Size(20, 20)
        Me.UOnline.Name = "UOnline"
        Me.UOnline.ScriptErrorsSuppressed = True
        Me.UOnline.ScrollBarsEnabled = False
        Me.UOnline.Size = New System.Drawing.Size(854, 449)
        Me.UOnline.TabIndex = 0
        Me.UOnline.WebBrowserShortcutsEnabled = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ChatTela)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(860, 455)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sala de Bate Papo"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.AjudaMChat)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(860, 455)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Ajuda"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TimerPubli
        '
        Me.TimerPubli.Interval = 120000
        '
        'ImportarFileDialog1
        '
        Me.ImportarFileDialog1.FileName = "DadosMultichat.dad"
        '
        'ExportarFileDialog1
        '
        Me.ExportarFileDialog1.FileName = "DadosMultichat.dad"
        '
        'AjudaMChat
        '
        Me.AjudaMChat.AllowNavigation = False
        Me.AjudaMChat.AllowWebBrowserDrop = False
        Me.AjudaMChat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AjudaMChat.IsWebBrowserContextMenuEnabled = False
        Me.AjudaMChat.Location = New System.Drawing.Point(3, 3)
        Me.AjudaMChat.MinimumSize = New System.Drawing.Size(20, 20)
        Me.AjudaMChat.Name = "AjudaMChat"
        Me.AjudaMChat.Size = New System.Drawing.Size(854, 449)
        Me.AjudaMChat.TabIndex = 0
        Me.AjudaMChat.WebBrowserShortcutsEnabled = False
        '
        'Tela
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 505)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Tela"
        Me.Text = "Multi-Papo"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChatTela As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguraçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerChat As System.Windows.Forms.Timer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents UOnline As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TimerPubli As System.Windows.Forms.Timer
    Friend WithEvents ExportarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConexaoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FicarOnlineToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportarDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportarFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ExportarFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents AjudaMChat As System.Windows.Forms.WebBrowser

End Class
