<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preferencias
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
        Me.gbxIntervalo = New System.Windows.Forms.GroupBox()
        Me.rdbMinuto = New System.Windows.Forms.RadioButton()
        Me.rdbHora = New System.Windows.Forms.RadioButton()
        Me.nudIntervalo = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtDiretorioDestino = New System.Windows.Forms.TextBox()
        Me.fbd1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbNao = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdbSim = New System.Windows.Forms.RadioButton()
        Me.btnSalvarConfiguracoes = New System.Windows.Forms.Button()
        Me.gbxIntervalo.SuspendLayout()
        CType(Me.nudIntervalo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxIntervalo
        '
        Me.gbxIntervalo.Controls.Add(Me.rdbMinuto)
        Me.gbxIntervalo.Controls.Add(Me.rdbHora)
        Me.gbxIntervalo.Controls.Add(Me.nudIntervalo)
        Me.gbxIntervalo.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxIntervalo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.gbxIntervalo.Location = New System.Drawing.Point(10, 10)
        Me.gbxIntervalo.Margin = New System.Windows.Forms.Padding(0)
        Me.gbxIntervalo.Name = "gbxIntervalo"
        Me.gbxIntervalo.Padding = New System.Windows.Forms.Padding(0)
        Me.gbxIntervalo.Size = New System.Drawing.Size(304, 50)
        Me.gbxIntervalo.TabIndex = 0
        Me.gbxIntervalo.TabStop = False
        Me.gbxIntervalo.Text = "Intervalo de verificação"
        '
        'rdbMinuto
        '
        Me.rdbMinuto.AutoSize = True
        Me.rdbMinuto.Location = New System.Drawing.Point(125, 20)
        Me.rdbMinuto.Name = "rdbMinuto"
        Me.rdbMinuto.Size = New System.Drawing.Size(73, 20)
        Me.rdbMinuto.TabIndex = 2
        Me.rdbMinuto.TabStop = True
        Me.rdbMinuto.Text = "Minuto(s)"
        Me.rdbMinuto.UseVisualStyleBackColor = True
        '
        'rdbHora
        '
        Me.rdbHora.AutoSize = True
        Me.rdbHora.Location = New System.Drawing.Point(63, 20)
        Me.rdbHora.Name = "rdbHora"
        Me.rdbHora.Size = New System.Drawing.Size(63, 20)
        Me.rdbHora.TabIndex = 1
        Me.rdbHora.TabStop = True
        Me.rdbHora.Text = "Hora(s)"
        Me.rdbHora.UseVisualStyleBackColor = True
        '
        'nudIntervalo
        '
        Me.nudIntervalo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudIntervalo.Location = New System.Drawing.Point(10, 20)
        Me.nudIntervalo.Margin = New System.Windows.Forms.Padding(0)
        Me.nudIntervalo.Name = "nudIntervalo"
        Me.nudIntervalo.Size = New System.Drawing.Size(47, 20)
        Me.nudIntervalo.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.txtDiretorioDestino)
        Me.GroupBox1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(10, 65)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(304, 102)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Diretório de destino dos arquivos enviados"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(11, 45)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(283, 50)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Atenção! Se não for indicado um diretório, o Enviador XML irá criar um diretório " & _
    "padrão nomeado com o CPF/CNPJ, dentro do diretório da aplicação."
        '
        'txtDiretorioDestino
        '
        Me.txtDiretorioDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiretorioDestino.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiretorioDestino.Location = New System.Drawing.Point(10, 20)
        Me.txtDiretorioDestino.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDiretorioDestino.MaximumSize = New System.Drawing.Size(284, 21)
        Me.txtDiretorioDestino.MinimumSize = New System.Drawing.Size(284, 21)
        Me.txtDiretorioDestino.Name = "txtDiretorioDestino"
        Me.txtDiretorioDestino.Size = New System.Drawing.Size(284, 20)
        Me.txtDiretorioDestino.TabIndex = 0
        Me.txtDiretorioDestino.WordWrap = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbNao)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.rdbSim)
        Me.GroupBox2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox2.Location = New System.Drawing.Point(10, 172)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Size = New System.Drawing.Size(304, 45)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outras opções"
        '
        'rdbNao
        '
        Me.rdbNao.AutoSize = True
        Me.rdbNao.Location = New System.Drawing.Point(196, 15)
        Me.rdbNao.Name = "rdbNao"
        Me.rdbNao.Size = New System.Drawing.Size(45, 20)
        Me.rdbNao.TabIndex = 4
        Me.rdbNao.TabStop = True
        Me.rdbNao.Text = "Não"
        Me.rdbNao.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Esconder janela ao iniciar:"
        '
        'rdbSim
        '
        Me.rdbSim.AutoSize = True
        Me.rdbSim.Location = New System.Drawing.Point(154, 15)
        Me.rdbSim.Name = "rdbSim"
        Me.rdbSim.Size = New System.Drawing.Size(42, 20)
        Me.rdbSim.TabIndex = 3
        Me.rdbSim.TabStop = True
        Me.rdbSim.Text = "Sim"
        Me.rdbSim.UseVisualStyleBackColor = True
        '
        'btnSalvarConfiguracoes
        '
        Me.btnSalvarConfiguracoes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalvarConfiguracoes.Location = New System.Drawing.Point(235, 226)
        Me.btnSalvarConfiguracoes.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSalvarConfiguracoes.Name = "btnSalvarConfiguracoes"
        Me.btnSalvarConfiguracoes.Size = New System.Drawing.Size(79, 21)
        Me.btnSalvarConfiguracoes.TabIndex = 4
        Me.btnSalvarConfiguracoes.Text = "Salvar"
        Me.btnSalvarConfiguracoes.UseVisualStyleBackColor = True
        '
        'Preferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 256)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSalvarConfiguracoes)
        Me.Controls.Add(Me.gbxIntervalo)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "Preferencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferências"
        Me.gbxIntervalo.ResumeLayout(False)
        Me.gbxIntervalo.PerformLayout()
        CType(Me.nudIntervalo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxIntervalo As System.Windows.Forms.GroupBox
    Friend WithEvents nudIntervalo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDiretorioDestino As System.Windows.Forms.TextBox
    Friend WithEvents fbd1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarConfiguracoes As System.Windows.Forms.Button
    Friend WithEvents rdbHora As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMinuto As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNao As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSim As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
