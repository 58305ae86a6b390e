<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Diretorios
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Diretorios))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbbConfiguracao = New System.Windows.Forms.ComboBox()
        Me.gbxIncluirEditarDiretorio = New System.Windows.Forms.GroupBox()
        Me.txtDiretorio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSalvarDiretorio = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPesquisar = New System.Windows.Forms.Button()
        Me.cbbPesquisaConfiguracoes = New System.Windows.Forms.ComboBox()
        Me.dgvDiretorios = New System.Windows.Forms.DataGridView()
        Me.iddiretorio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cpfCnpj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.diretorio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mover = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.excluir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.rolagem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fbd1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnEncerrarSistema = New System.Windows.Forms.Button()
        Me.gbxIncluirEditarDiretorio.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvDiretorios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "CPF/CNPJ:"
        '
        'cbbConfiguracao
        '
        Me.cbbConfiguracao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbConfiguracao.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.cbbConfiguracao.FormattingEnabled = True
        Me.cbbConfiguracao.IntegralHeight = False
        Me.cbbConfiguracao.Location = New System.Drawing.Point(75, 20)
        Me.cbbConfiguracao.Margin = New System.Windows.Forms.Padding(0)
        Me.cbbConfiguracao.MaximumSize = New System.Drawing.Size(126, 0)
        Me.cbbConfiguracao.MinimumSize = New System.Drawing.Size(126, 0)
        Me.cbbConfiguracao.Name = "cbbConfiguracao"
        Me.cbbConfiguracao.Size = New System.Drawing.Size(126, 24)
        Me.cbbConfiguracao.TabIndex = 1
        '
        'gbxIncluirEditarDiretorio
        '
        Me.gbxIncluirEditarDiretorio.Controls.Add(Me.txtDiretorio)
        Me.gbxIncluirEditarDiretorio.Controls.Add(Me.Label3)
        Me.gbxIncluirEditarDiretorio.Controls.Add(Me.Label1)
        Me.gbxIncluirEditarDiretorio.Controls.Add(Me.cbbConfiguracao)
        Me.gbxIncluirEditarDiretorio.Controls.Add(Me.btnSalvarDiretorio)
        Me.gbxIncluirEditarDiretorio.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxIncluirEditarDiretorio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gbxIncluirEditarDiretorio.Location = New System.Drawing.Point(10, 10)
        Me.gbxIncluirEditarDiretorio.Name = "gbxIncluirEditarDiretorio"
        Me.gbxIncluirEditarDiretorio.Size = New System.Drawing.Size(687, 53)
        Me.gbxIncluirEditarDiretorio.TabIndex = 2
        Me.gbxIncluirEditarDiretorio.TabStop = False
        Me.gbxIncluirEditarDiretorio.Text = "Configurar diretórios"
        '
        'txtDiretorio
        '
        Me.txtDiretorio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiretorio.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiretorio.Location = New System.Drawing.Point(263, 20)
        Me.txtDiretorio.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDiretorio.MaximumSize = New System.Drawing.Size(335, 21)
        Me.txtDiretorio.MinimumSize = New System.Drawing.Size(335, 21)
        Me.txtDiretorio.Name = "txtDiretorio"
        Me.txtDiretorio.Size = New System.Drawing.Size(335, 20)
        Me.txtDiretorio.TabIndex = 8
        Me.txtDiretorio.WordWrap = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(205, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Diretório:"
        '
        'btnSalvarDiretorio
        '
        Me.btnSalvarDiretorio.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnSalvarDiretorio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalvarDiretorio.Location = New System.Drawing.Point(605, 20)
        Me.btnSalvarDiretorio.Name = "btnSalvarDiretorio"
        Me.btnSalvarDiretorio.Size = New System.Drawing.Size(72, 21)
        Me.btnSalvarDiretorio.TabIndex = 3
        Me.btnSalvarDiretorio.Text = "Salvar"
        Me.btnSalvarDiretorio.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEncerrarSistema)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btnPesquisar)
        Me.GroupBox2.Controls.Add(Me.cbbPesquisaConfiguracoes)
        Me.GroupBox2.Controls.Add(Me.dgvDiretorios)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox2.Location = New System.Drawing.Point(10, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(687, 390)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Diretórios configurados"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "CPF/CNPJ:"
        '
        'btnPesquisar
        '
        Me.btnPesquisar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPesquisar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPesquisar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPesquisar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPesquisar.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPesquisar.Location = New System.Drawing.Point(208, 19)
        Me.btnPesquisar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.Size = New System.Drawing.Size(75, 21)
        Me.btnPesquisar.TabIndex = 9
        Me.btnPesquisar.Text = "Pesquisar"
        Me.btnPesquisar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnPesquisar.UseVisualStyleBackColor = True
        '
        'cbbPesquisaConfiguracoes
        '
        Me.cbbPesquisaConfiguracoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbPesquisaConfiguracoes.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.cbbPesquisaConfiguracoes.FormattingEnabled = True
        Me.cbbPesquisaConfiguracoes.IntegralHeight = False
        Me.cbbPesquisaConfiguracoes.Location = New System.Drawing.Point(75, 19)
        Me.cbbPesquisaConfiguracoes.Name = "cbbPesquisaConfiguracoes"
        Me.cbbPesquisaConfiguracoes.Size = New System.Drawing.Size(126, 24)
        Me.cbbPesquisaConfiguracoes.TabIndex = 10
        '
        'dgvDiretorios
        '
        Me.dgvDiretorios.AllowUserToAddRows = False
        Me.dgvDiretorios.AllowUserToDeleteRows = False
        Me.dgvDiretorios.AllowUserToResizeColumns = False
        Me.dgvDiretorios.AllowUserToResizeRows = False
        Me.dgvDiretorios.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowFrame
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDiretorios.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDiretorios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDiretorios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iddiretorio, Me.cpfCnpj, Me.diretorio, Me.mover, Me.excluir, Me.rolagem})
        Me.dgvDiretorios.GridColor = System.Drawing.SystemColors.WindowText
        Me.dgvDiretorios.Location = New System.Drawing.Point(10, 47)
        Me.dgvDiretorios.Name = "dgvDiretorios"
        Me.dgvDiretorios.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDiretorios.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvDiretorios.RowHeadersVisible = False
        Me.dgvDiretorios.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvDiretorios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDiretorios.Size = New System.Drawing.Size(667, 330)
        Me.dgvDiretorios.TabIndex = 0
        '
        'iddiretorio
        '
        Me.iddiretorio.HeaderText = "ID"
        Me.iddiretorio.Name = "iddiretorio"
        Me.iddiretorio.ReadOnly = True
        Me.iddiretorio.Visible = False
        '
        'cpfCnpj
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cpfCnpj.DefaultCellStyle = DataGridViewCellStyle2
        Me.cpfCnpj.HeaderText = "CPF/CNPJ"
        Me.cpfCnpj.Name = "cpfCnpj"
        Me.cpfCnpj.ReadOnly = True
        Me.cpfCnpj.Width = 120
        '
        'diretorio
        '
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.diretorio.DefaultCellStyle = DataGridViewCellStyle3
        Me.diretorio.HeaderText = "Diretório"
        Me.diretorio.Name = "diretorio"
        Me.diretorio.ReadOnly = True
        Me.diretorio.Width = 447
        '
        'mover
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.mover.DefaultCellStyle = DataGridViewCellStyle4
        Me.mover.HeaderText = "Mover"
        Me.mover.Name = "mover"
        Me.mover.ReadOnly = True
        Me.mover.Visible = False
        Me.mover.Width = 60
        '
        'excluir
        '
        Me.excluir.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = CType(resources.GetObject("DataGridViewCellStyle5.NullValue"), Object)
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.excluir.DefaultCellStyle = DataGridViewCellStyle5
        Me.excluir.HeaderText = "Excluir"
        Me.excluir.Image = Global.EnviadorXML.My.Resources.Resources.cancel
        Me.excluir.Name = "excluir"
        Me.excluir.ReadOnly = True
        Me.excluir.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.excluir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.excluir.Width = 80
        '
        'rolagem
        '
        Me.rolagem.HeaderText = ""
        Me.rolagem.Name = "rolagem"
        Me.rolagem.ReadOnly = True
        Me.rolagem.Width = 20
        '
        'btnEncerrarSistema
        '
        Me.btnEncerrarSistema.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEncerrarSistema.Location = New System.Drawing.Point(543, 16)
        Me.btnEncerrarSistema.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEncerrarSistema.Name = "btnEncerrarSistema"
        Me.btnEncerrarSistema.Size = New System.Drawing.Size(134, 21)
        Me.btnEncerrarSistema.TabIndex = 7
        Me.btnEncerrarSistema.Text = "Encerrar o sistema"
        Me.btnEncerrarSistema.UseVisualStyleBackColor = True
        '
        'Diretorios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 466)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbxIncluirEditarDiretorio)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "Diretorios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Diretórios"
        Me.gbxIncluirEditarDiretorio.ResumeLayout(False)
        Me.gbxIncluirEditarDiretorio.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvDiretorios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbbConfiguracao As System.Windows.Forms.ComboBox
    Friend WithEvents gbxIncluirEditarDiretorio As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDiretorios As System.Windows.Forms.DataGridView
    Friend WithEvents btnSalvarDiretorio As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDiretorio As System.Windows.Forms.TextBox
    Friend WithEvents fbd1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbbPesquisaConfiguracoes As System.Windows.Forms.ComboBox
    Friend WithEvents btnPesquisar As System.Windows.Forms.Button
    Friend WithEvents iddiretorio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cpfCnpj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diretorio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mover As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents excluir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents rolagem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnEncerrarSistema As System.Windows.Forms.Button
End Class
