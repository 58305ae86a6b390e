<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principal
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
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

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvDocs = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idConf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codigoHash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.arquivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.arquivoMovido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.statusEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descricaoStatusEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dataHora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.abrir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.reenviar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.rolagem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblQuantidadeArquivos = New System.Windows.Forms.Label()
        Me.btnPesquisar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNomeArquivoPesquisa = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbbStatusPesquisa = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpData1Pesquisa = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbbCpfCnpjPesquisa = New System.Windows.Forms.ComboBox()
        Me.dtpData2Pesquisa = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nfi1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbIniciarEnvio = New System.Windows.Forms.ToolStripButton()
        Me.tsbLicencas = New System.Windows.Forms.ToolStripButton()
        Me.tsbDiretorios = New System.Windows.Forms.ToolStripButton()
        Me.tsbConfiguracoes = New System.Windows.Forms.ToolStripButton()
        Me.tsbLog = New System.Windows.Forms.ToolStripButton()
        Me.tsbSuporte = New System.Windows.Forms.ToolStripButton()
        Me.tsbOcultarJanela = New System.Windows.Forms.ToolStripButton()
        Me.tsbEncerrar = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.tsbPararEnvio = New System.Windows.Forms.ToolStripButton()
        CType(Me.dgvDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDocs
        '
        Me.dgvDocs.AllowUserToAddRows = False
        Me.dgvDocs.AllowUserToDeleteRows = False
        Me.dgvDocs.AllowUserToResizeColumns = False
        Me.dgvDocs.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDocs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDocs.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgvDocs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowFrame
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDocs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDocs.ColumnHeadersHeight = 20
        Me.dgvDocs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDocs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.idConf, Me.codigoHash, Me.arquivo, Me.arquivoMovido, Me.statusEnvio, Me.descricaoStatusEnvio, Me.dataHora, Me.abrir, Me.reenviar, Me.rolagem})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDocs.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDocs.GridColor = System.Drawing.SystemColors.GrayText
        Me.dgvDocs.Location = New System.Drawing.Point(245, 17)
        Me.dgvDocs.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dgvDocs.Name = "dgvDocs"
        Me.dgvDocs.ReadOnly = True
        Me.dgvDocs.RowHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDocs.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDocs.RowTemplate.ReadOnly = True
        Me.dgvDocs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDocs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvDocs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDocs.Size = New System.Drawing.Size(789, 474)
        Me.dgvDocs.TabIndex = 6
        '
        'id
        '
        Me.id.HeaderText = "ID"
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        Me.id.Visible = False
        Me.id.Width = 85
        '
        'idConf
        '
        Me.idConf.HeaderText = "IDCONF"
        Me.idConf.Name = "idConf"
        Me.idConf.ReadOnly = True
        Me.idConf.Visible = False
        '
        'codigoHash
        '
        Me.codigoHash.HeaderText = "codigoHash"
        Me.codigoHash.Name = "codigoHash"
        Me.codigoHash.ReadOnly = True
        Me.codigoHash.Visible = False
        Me.codigoHash.Width = 80
        '
        'arquivo
        '
        Me.arquivo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.arquivo.DefaultCellStyle = DataGridViewCellStyle5
        Me.arquivo.HeaderText = "Arquivo"
        Me.arquivo.Name = "arquivo"
        Me.arquivo.ReadOnly = True
        Me.arquivo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.arquivo.Width = 334
        '
        'arquivoMovido
        '
        Me.arquivoMovido.HeaderText = "Arquivo Movido"
        Me.arquivoMovido.Name = "arquivoMovido"
        Me.arquivoMovido.ReadOnly = True
        Me.arquivoMovido.Visible = False
        '
        'statusEnvio
        '
        Me.statusEnvio.HeaderText = "statusEnvio"
        Me.statusEnvio.Name = "statusEnvio"
        Me.statusEnvio.ReadOnly = True
        Me.statusEnvio.Visible = False
        '
        'descricaoStatusEnvio
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.descricaoStatusEnvio.DefaultCellStyle = DataGridViewCellStyle6
        Me.descricaoStatusEnvio.HeaderText = "Status do envio"
        Me.descricaoStatusEnvio.Name = "descricaoStatusEnvio"
        Me.descricaoStatusEnvio.ReadOnly = True
        Me.descricaoStatusEnvio.Width = 200
        '
        'dataHora
        '
        Me.dataHora.HeaderText = "Data/Hora"
        Me.dataHora.Name = "dataHora"
        Me.dataHora.ReadOnly = True
        Me.dataHora.Width = 120
        '
        'abrir
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.NullValue = CType(resources.GetObject("DataGridViewCellStyle41.NullValue"), Object)
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.abrir.DefaultCellStyle = DataGridViewCellStyle7
        Me.abrir.HeaderText = "Abrir"
        Me.abrir.Image = My.Resources.Resources.abrir
        Me.abrir.Name = "abrir"
        Me.abrir.ReadOnly = True
        Me.abrir.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.abrir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.abrir.Width = 40
        '
        'reenviar
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = CType(resources.GetObject("DataGridViewCellStyle42.NullValue"), Object)
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.reenviar.DefaultCellStyle = DataGridViewCellStyle8
        Me.reenviar.HeaderText = "Reenviar"
        Me.reenviar.Image = My.Resources.Resources.reenviar
        Me.reenviar.Name = "reenviar"
        Me.reenviar.ReadOnly = True
        Me.reenviar.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.reenviar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.reenviar.Width = 70
        '
        'rolagem
        '
        Me.rolagem.HeaderText = ""
        Me.rolagem.Name = "rolagem"
        Me.rolagem.ReadOnly = True
        Me.rolagem.Width = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblQuantidadeArquivos)
        Me.GroupBox1.Controls.Add(Me.btnPesquisar)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.dgvDocs)
        Me.GroupBox1.Controls.Add(Me.txtNomeArquivoPesquisa)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cbbStatusPesquisa)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpData1Pesquisa)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbbCpfCnpjPesquisa)
        Me.GroupBox1.Controls.Add(Me.dtpData2Pesquisa)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(9, 66)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(1048, 500)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pesquisar arquivos enviados"
        '
        'lblQuantidadeArquivos
        '
        Me.lblQuantidadeArquivos.AutoSize = False
        Me.lblQuantidadeArquivos.Location = New System.Drawing.Point(9, 250)
        Me.lblQuantidadeArquivos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQuantidadeArquivos.Name = "lblQuantidadeArquivos"
        Me.lblQuantidadeArquivos.Size = New System.Drawing.Size(225, 32)
        Me.lblQuantidadeArquivos.TabIndex = 24
        '
        'btnPesquisar
        '
        Me.btnPesquisar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPesquisar.Location = New System.Drawing.Point(154, 217)
        Me.btnPesquisar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.Size = New System.Drawing.Size(76, 24)
        Me.btnPesquisar.TabIndex = 5
        Me.btnPesquisar.Text = "Pesquisar"
        Me.btnPesquisar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 163)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Status:"
        '
        'txtNomeArquivoPesquisa
        '
        Me.txtNomeArquivoPesquisa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNomeArquivoPesquisa.Location = New System.Drawing.Point(10, 136)
        Me.txtNomeArquivoPesquisa.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtNomeArquivoPesquisa.MaximumSize = New System.Drawing.Size(300, 25)
        Me.txtNomeArquivoPesquisa.MinimumSize = New System.Drawing.Size(150, 25)
        Me.txtNomeArquivoPesquisa.Name = "txtNomeArquivoPesquisa"
        Me.txtNomeArquivoPesquisa.Size = New System.Drawing.Size(220, 20)
        Me.txtNomeArquivoPesquisa.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 118)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Nome do arquivo:"
        '
        'cbbStatusPesquisa
        '
        Me.cbbStatusPesquisa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbStatusPesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.cbbStatusPesquisa.FormattingEnabled = True
        Me.cbbStatusPesquisa.IntegralHeight = False
        Me.cbbStatusPesquisa.Items.AddRange(New Object() {"Todos", "Armazenado", "Não armazenado"})
        Me.cbbStatusPesquisa.Location = New System.Drawing.Point(12, 182)
        Me.cbbStatusPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.cbbStatusPesquisa.Name = "cbbStatusPesquisa"
        Me.cbbStatusPesquisa.Size = New System.Drawing.Size(218, 24)
        Me.cbbStatusPesquisa.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 21)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "CPF/CNPJ:"
        '
        'dtpData1Pesquisa
        '
        Me.dtpData1Pesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.dtpData1Pesquisa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData1Pesquisa.Location = New System.Drawing.Point(10, 89)
        Me.dtpData1Pesquisa.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dtpData1Pesquisa.MaximumSize = New System.Drawing.Size(300, 25)
        Me.dtpData1Pesquisa.MinimumSize = New System.Drawing.Size(4, 25)
        Me.dtpData1Pesquisa.Name = "dtpData1Pesquisa"
        Me.dtpData1Pesquisa.Size = New System.Drawing.Size(96, 25)
        Me.dtpData1Pesquisa.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(114, 97)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "a"
        '
        'cbbCpfCnpjPesquisa
        '
        Me.cbbCpfCnpjPesquisa.DropDownHeight = 100
        Me.cbbCpfCnpjPesquisa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbCpfCnpjPesquisa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbbCpfCnpjPesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.cbbCpfCnpjPesquisa.IntegralHeight = False
        Me.cbbCpfCnpjPesquisa.ItemHeight = 16
        Me.cbbCpfCnpjPesquisa.Location = New System.Drawing.Point(9, 40)
        Me.cbbCpfCnpjPesquisa.Margin = New System.Windows.Forms.Padding(0)
        Me.cbbCpfCnpjPesquisa.MaximumSize = New System.Drawing.Size(300, 0)
        Me.cbbCpfCnpjPesquisa.MinimumSize = New System.Drawing.Size(125, 0)
        Me.cbbCpfCnpjPesquisa.Name = "cbbCpfCnpjPesquisa"
        Me.cbbCpfCnpjPesquisa.Size = New System.Drawing.Size(220, 24)
        Me.cbbCpfCnpjPesquisa.TabIndex = 0
        '
        'dtpData2Pesquisa
        '
        Me.dtpData2Pesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.dtpData2Pesquisa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData2Pesquisa.Location = New System.Drawing.Point(134, 91)
        Me.dtpData2Pesquisa.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.dtpData2Pesquisa.MinimumSize = New System.Drawing.Size(4, 25)
        Me.dtpData2Pesquisa.Name = "dtpData2Pesquisa"
        Me.dtpData2Pesquisa.Size = New System.Drawing.Size(96, 25)
        Me.dtpData2Pesquisa.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 70)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Período:"
        '
        'nfi1
        '
        Me.nfi1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.nfi1.BalloonTipText = "Clique para exibir a janela do Enviador XML"
        Me.nfi1.Icon = CType(resources.GetObject("nfi1.Icon"), System.Drawing.Icon)
        Me.nfi1.Text = "Clique para exibir a janela do Enviador XML"
        Me.nfi1.Visible = True
        '
        'DataGridViewImageColumn1
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.NullValue = CType(resources.GetObject("DataGridViewCellStyle45.NullValue"), Object)
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewImageColumn1.HeaderText = "Detalhes"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn1.Width = 60
        '
        'DataGridViewImageColumn2
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.NullValue = CType(resources.GetObject("DataGridViewCellStyle46.NullValue"), Object)
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewImageColumn2.HeaderText = "Detalhes"
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn2.Width = 60
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = "Reenviar"
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn3.Width = 85
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbIniciarEnvio, Me.tsbPararEnvio, Me.tsbLicencas, Me.tsbDiretorios, Me.tsbConfiguracoes, Me.tsbLog, Me.tsbSuporte, Me.tsbOcultarJanela, Me.tsbEncerrar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1066, 59)
        Me.ToolStrip1.TabIndex = 22
        '
        'tsbIniciarEnvio
        '
        Me.tsbIniciarEnvio.AutoSize = False
        Me.tsbIniciarEnvio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIniciarEnvio.Image = My.Resources.Resources.iniciar_envio
        Me.tsbIniciarEnvio.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbIniciarEnvio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIniciarEnvio.Name = "tsbIniciarEnvio"
        Me.tsbIniciarEnvio.Size = New System.Drawing.Size(50, 50)
        Me.tsbIniciarEnvio.ToolTipText = "Iniciar envio"
        '
        'tsbLicencas
        '
        Me.tsbLicencas.AutoSize = False
        Me.tsbLicencas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLicencas.Image = My.Resources.Resources.licencas
        Me.tsbLicencas.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbLicencas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLicencas.Name = "tsbLicencas"
        Me.tsbLicencas.Size = New System.Drawing.Size(50, 50)
        Me.tsbLicencas.Text = "ToolStripButton2"
        Me.tsbLicencas.ToolTipText = "Licenças"
        '
        'tsbDiretorios
        '
        Me.tsbDiretorios.AutoSize = False
        Me.tsbDiretorios.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDiretorios.Image = My.Resources.Resources.diretorios
        Me.tsbDiretorios.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDiretorios.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDiretorios.Name = "tsbDiretorios"
        Me.tsbDiretorios.Size = New System.Drawing.Size(50, 50)
        Me.tsbDiretorios.Text = "ToolStripButton4"
        Me.tsbDiretorios.ToolTipText = "Diretórios"
        '
        'tsbConfiguracoes
        '
        Me.tsbConfiguracoes.AutoSize = False
        Me.tsbConfiguracoes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConfiguracoes.Image = My.Resources.Resources.configuracoes
        Me.tsbConfiguracoes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbConfiguracoes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConfiguracoes.Name = "tsbConfiguracoes"
        Me.tsbConfiguracoes.Size = New System.Drawing.Size(50, 50)
        Me.tsbConfiguracoes.Text = "ToolStripButton5"
        Me.tsbConfiguracoes.ToolTipText = "Configurações"
        '
        'tsbLog
        '
        Me.tsbLog.AutoSize = False
        Me.tsbLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLog.Image = My.Resources.Resources.log
        Me.tsbLog.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLog.Name = "tsbLog"
        Me.tsbLog.Size = New System.Drawing.Size(50, 50)
        Me.tsbLog.ToolTipText = "Log da aplicação"
        '
        'tsbSuporte
        '
        Me.tsbSuporte.AutoSize = False
        Me.tsbSuporte.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSuporte.Image = My.Resources.Resources.suporte
        Me.tsbSuporte.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSuporte.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSuporte.Name = "tsbSuporte"
        Me.tsbSuporte.Size = New System.Drawing.Size(50, 50)
        Me.tsbSuporte.ToolTipText = "Suporte"
        '
        'tsbOcultarJanela
        '
        Me.tsbOcultarJanela.AutoSize = False
        Me.tsbOcultarJanela.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOcultarJanela.Image = My.Resources.Resources.ocultar_janela
        Me.tsbOcultarJanela.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbOcultarJanela.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOcultarJanela.Name = "tsbOcultarJanela"
        Me.tsbOcultarJanela.Size = New System.Drawing.Size(50, 50)
        Me.tsbOcultarJanela.ToolTipText = "Ocultar janela"
        '
        'tsbEncerrar
        '
        Me.tsbEncerrar.AutoSize = False
        Me.tsbEncerrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEncerrar.Image = My.Resources.Resources.sair
        Me.tsbEncerrar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbEncerrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEncerrar.Name = "tsbEncerrar"
        Me.tsbEncerrar.Size = New System.Drawing.Size(50, 50)
        Me.tsbEncerrar.ToolTipText = "Sair"
        '
        'DataGridViewImageColumn4
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.NullValue = CType(resources.GetObject("DataGridViewCellStyle47.NullValue"), Object)
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewImageColumn4.HeaderText = "Abrir"
        Me.DataGridViewImageColumn4.Image = My.Resources.Resources.abrir
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn4.Width = 40
        '
        'DataGridViewImageColumn5
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.NullValue = CType(resources.GetObject("DataGridViewCellStyle48.NullValue"), Object)
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewImageColumn5.HeaderText = "Reenviar"
        Me.DataGridViewImageColumn5.Image = My.Resources.Resources.reenviar
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.ReadOnly = True
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn5.Width = 70
        '
        'tsbPararEnvio
        '
        Me.tsbPararEnvio.AutoSize = False
        Me.tsbPararEnvio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPararEnvio.Image = My.Resources.Resources.parar_envio
        Me.tsbPararEnvio.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPararEnvio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPararEnvio.Name = "tsbPararEnvio"
        Me.tsbPararEnvio.Size = New System.Drawing.Size(50, 50)
        Me.tsbPararEnvio.ToolTipText = "Parar envio"
        Me.tsbPararEnvio.Visible = False
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1066, 574)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.MaximizeBox = False
        Me.Name = "Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviador XML"
        CType(Me.dgvDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDocs As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpData1Pesquisa As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpData2Pesquisa As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbbCpfCnpjPesquisa As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNomeArquivoPesquisa As System.Windows.Forms.TextBox
    Friend WithEvents cbbStatusPesquisa As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPesquisar As System.Windows.Forms.Button
    Friend WithEvents lblQuantidadeArquivos As System.Windows.Forms.Label
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents nfi1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idConf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoHash As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents arquivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents arquivoMovido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents statusEnvio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descricaoStatusEnvio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dataHora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents abrir As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents reenviar As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents rolagem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbIniciarEnvio As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLicencas As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEncerrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDiretorios As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbConfiguracoes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbOcultarJanela As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSuporte As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewImageColumn4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn5 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents tsbPararEnvio As System.Windows.Forms.ToolStripButton
End Class
