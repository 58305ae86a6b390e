<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Licencas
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxNovaLicenca = New System.Windows.Forms.GroupBox()
        Me.btnAdicionar = New System.Windows.Forms.Button()
        Me.mtxCpfCnpj = New System.Windows.Forms.MaskedTextBox()
        Me.rdbCPF = New System.Windows.Forms.RadioButton()
        Me.rdbCNPJ = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvLicencas = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cpfCnpj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.servico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.diretorios = New System.Windows.Forms.DataGridViewImageColumn()
        Me.mover = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rolagem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.btnEncerrarSistema = New System.Windows.Forms.Button()
        Me.gbxNovaLicenca.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvLicencas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxNovaLicenca
        '
        Me.gbxNovaLicenca.Controls.Add(Me.btnEncerrarSistema)
        Me.gbxNovaLicenca.Controls.Add(Me.btnAdicionar)
        Me.gbxNovaLicenca.Controls.Add(Me.mtxCpfCnpj)
        Me.gbxNovaLicenca.Controls.Add(Me.rdbCPF)
        Me.gbxNovaLicenca.Controls.Add(Me.rdbCNPJ)
        Me.gbxNovaLicenca.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxNovaLicenca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gbxNovaLicenca.Location = New System.Drawing.Point(10, 10)
        Me.gbxNovaLicenca.Margin = New System.Windows.Forms.Padding(0)
        Me.gbxNovaLicenca.Name = "gbxNovaLicenca"
        Me.gbxNovaLicenca.Padding = New System.Windows.Forms.Padding(0)
        Me.gbxNovaLicenca.Size = New System.Drawing.Size(530, 52)
        Me.gbxNovaLicenca.TabIndex = 0
        Me.gbxNovaLicenca.TabStop = False
        Me.gbxNovaLicenca.Text = "Nova licença de uso"
        '
        'btnAdicionar
        '
        Me.btnAdicionar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdicionar.Location = New System.Drawing.Point(231, 20)
        Me.btnAdicionar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(79, 21)
        Me.btnAdicionar.TabIndex = 5
        Me.btnAdicionar.Text = "Salvar"
        Me.btnAdicionar.UseVisualStyleBackColor = True
        '
        'mtxCpfCnpj
        '
        Me.mtxCpfCnpj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mtxCpfCnpj.Location = New System.Drawing.Point(110, 20)
        Me.mtxCpfCnpj.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.mtxCpfCnpj.MaximumSize = New System.Drawing.Size(114, 21)
        Me.mtxCpfCnpj.MinimumSize = New System.Drawing.Size(114, 21)
        Me.mtxCpfCnpj.Name = "mtxCpfCnpj"
        Me.mtxCpfCnpj.Size = New System.Drawing.Size(114, 20)
        Me.mtxCpfCnpj.TabIndex = 2
        '
        'rdbCPF
        '
        Me.rdbCPF.AutoSize = True
        Me.rdbCPF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbCPF.Location = New System.Drawing.Point(62, 21)
        Me.rdbCPF.Margin = New System.Windows.Forms.Padding(0)
        Me.rdbCPF.Name = "rdbCPF"
        Me.rdbCPF.Size = New System.Drawing.Size(45, 20)
        Me.rdbCPF.TabIndex = 1
        Me.rdbCPF.Text = "CPF"
        Me.rdbCPF.UseVisualStyleBackColor = True
        '
        'rdbCNPJ
        '
        Me.rdbCNPJ.AutoSize = True
        Me.rdbCNPJ.Checked = True
        Me.rdbCNPJ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbCNPJ.Location = New System.Drawing.Point(10, 21)
        Me.rdbCNPJ.Margin = New System.Windows.Forms.Padding(0)
        Me.rdbCNPJ.Name = "rdbCNPJ"
        Me.rdbCNPJ.Size = New System.Drawing.Size(51, 20)
        Me.rdbCNPJ.TabIndex = 0
        Me.rdbCNPJ.TabStop = True
        Me.rdbCNPJ.Text = "CNPJ"
        Me.rdbCNPJ.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvLicencas)
        Me.GroupBox2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(10, 67)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(530, 372)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Licenças existentes"
        '
        'dgvLicencas
        '
        Me.dgvLicencas.AllowUserToAddRows = False
        Me.dgvLicencas.AllowUserToDeleteRows = False
        Me.dgvLicencas.AllowUserToResizeColumns = False
        Me.dgvLicencas.AllowUserToResizeRows = False
        Me.dgvLicencas.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowFrame
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLicencas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvLicencas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvLicencas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.cpfCnpj, Me.chave, Me.servico, Me.ativa, Me.diretorios, Me.mover, Me.rolagem})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowFrame
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLicencas.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvLicencas.GridColor = System.Drawing.SystemColors.WindowText
        Me.dgvLicencas.Location = New System.Drawing.Point(10, 20)
        Me.dgvLicencas.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvLicencas.Name = "dgvLicencas"
        Me.dgvLicencas.ReadOnly = True
        Me.dgvLicencas.RowHeadersVisible = False
        Me.dgvLicencas.RowHeadersWidth = 40
        Me.dgvLicencas.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLicencas.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvLicencas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLicencas.Size = New System.Drawing.Size(510, 340)
        Me.dgvLicencas.TabIndex = 0
        '
        'id
        '
        Me.id.HeaderText = "ID"
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        Me.id.Visible = False
        '
        'cpfCnpj
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cpfCnpj.DefaultCellStyle = DataGridViewCellStyle1
        Me.cpfCnpj.HeaderText = "CPF/CNPJ"
        Me.cpfCnpj.Name = "cpfCnpj"
        Me.cpfCnpj.ReadOnly = True
        Me.cpfCnpj.Width = 120
        '
        'chave
        '
        Me.chave.HeaderText = "Chave"
        Me.chave.Name = "chave"
        Me.chave.ReadOnly = True
        Me.chave.Width = 120
        '
        'servico
        '
        Me.servico.HeaderText = "Serviço"
        Me.servico.Name = "servico"
        Me.servico.ReadOnly = True
        '
        'ativa
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ativa.DefaultCellStyle = DataGridViewCellStyle2
        Me.ativa.HeaderText = "Ativa"
        Me.ativa.Name = "ativa"
        Me.ativa.ReadOnly = True
        Me.ativa.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ativa.Width = 60
        '
        'diretorios
        '
        Me.diretorios.HeaderText = "Diretórios"
        Me.diretorios.Image = Global.EnviadorXML.My.Resources.Resources.obs
        Me.diretorios.Name = "diretorios"
        Me.diretorios.ReadOnly = True
        Me.diretorios.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.diretorios.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.diretorios.Width = 90
        '
        'mover
        '
        Me.mover.HeaderText = "Mover"
        Me.mover.Name = "mover"
        Me.mover.ReadOnly = True
        Me.mover.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.mover.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mover.Visible = False
        Me.mover.Width = 70
        '
        'rolagem
        '
        Me.rolagem.HeaderText = ""
        Me.rolagem.Name = "rolagem"
        Me.rolagem.ReadOnly = True
        Me.rolagem.Width = 20
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = "Diretórios"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn1.Width = 90
        '
        'btnEncerrarSistema
        '
        Me.btnEncerrarSistema.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEncerrarSistema.Location = New System.Drawing.Point(386, 20)
        Me.btnEncerrarSistema.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEncerrarSistema.Name = "btnEncerrarSistema"
        Me.btnEncerrarSistema.Size = New System.Drawing.Size(134, 21)
        Me.btnEncerrarSistema.TabIndex = 6
        Me.btnEncerrarSistema.Text = "Encerrar o sistema"
        Me.btnEncerrarSistema.UseVisualStyleBackColor = True
        '
        'Licencas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 448)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbxNovaLicenca)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.0!)
        Me.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Licencas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licenças"
        Me.gbxNovaLicenca.ResumeLayout(False)
        Me.gbxNovaLicenca.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvLicencas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxNovaLicenca As System.Windows.Forms.GroupBox
    Friend WithEvents rdbCPF As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCNPJ As System.Windows.Forms.RadioButton
    Friend WithEvents mtxCpfCnpj As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvLicencas As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnAdicionar As System.Windows.Forms.Button
    Friend WithEvents id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cpfCnpj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chave As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents servico As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diretorios As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents mover As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rolagem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnEncerrarSistema As System.Windows.Forms.Button
End Class
