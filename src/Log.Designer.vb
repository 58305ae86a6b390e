<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Log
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRecarregar = New System.Windows.Forms.Button()
        Me.rdbLogEventos = New System.Windows.Forms.RadioButton()
        Me.rdbLogFalha = New System.Windows.Forms.RadioButton()
        Me.cbbArquivosLog = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTextoLog = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRecarregar)
        Me.GroupBox1.Controls.Add(Me.rdbLogEventos)
        Me.GroupBox1.Controls.Add(Me.rdbLogFalha)
        Me.GroupBox1.Controls.Add(Me.cbbArquivosLog)
        Me.GroupBox1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(530, 79)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Arquivos de log"
        '
        'btnRecarregar
        '
        Me.btnRecarregar.Image = My.Resources.Resources._9
        Me.btnRecarregar.Location = New System.Drawing.Point(493, 44)
        Me.btnRecarregar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRecarregar.Name = "btnRecarregar"
        Me.btnRecarregar.Size = New System.Drawing.Size(26, 26)
        Me.btnRecarregar.TabIndex = 4
        Me.btnRecarregar.UseVisualStyleBackColor = True
        '
        'rdbLogEventos
        '
        Me.rdbLogEventos.AutoSize = True
        Me.rdbLogEventos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbLogEventos.Location = New System.Drawing.Point(99, 20)
        Me.rdbLogEventos.Margin = New System.Windows.Forms.Padding(0)
        Me.rdbLogEventos.Name = "rdbLogEventos"
        Me.rdbLogEventos.Size = New System.Drawing.Size(102, 20)
        Me.rdbLogEventos.TabIndex = 3
        Me.rdbLogEventos.Text = "Log de eventos"
        Me.rdbLogEventos.UseVisualStyleBackColor = True
        '
        'rdbLogFalha
        '
        Me.rdbLogFalha.AutoSize = True
        Me.rdbLogFalha.Checked = True
        Me.rdbLogFalha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbLogFalha.Location = New System.Drawing.Point(10, 20)
        Me.rdbLogFalha.Margin = New System.Windows.Forms.Padding(0)
        Me.rdbLogFalha.Name = "rdbLogFalha"
        Me.rdbLogFalha.Size = New System.Drawing.Size(91, 20)
        Me.rdbLogFalha.TabIndex = 2
        Me.rdbLogFalha.TabStop = True
        Me.rdbLogFalha.Text = "Log de falhas"
        Me.rdbLogFalha.UseVisualStyleBackColor = True
        '
        'cbbArquivosLog
        '
        Me.cbbArquivosLog.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbArquivosLog.FormattingEnabled = True
        Me.cbbArquivosLog.Location = New System.Drawing.Point(10, 45)
        Me.cbbArquivosLog.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cbbArquivosLog.Name = "cbbArquivosLog"
        Me.cbbArquivosLog.Size = New System.Drawing.Size(477, 24)
        Me.cbbArquivosLog.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTextoLog)
        Me.GroupBox2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox2.Location = New System.Drawing.Point(10, 99)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(530, 506)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Texto"
        '
        'txtTextoLog
        '
        Me.txtTextoLog.Location = New System.Drawing.Point(10, 20)
        Me.txtTextoLog.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTextoLog.Multiline = True
        Me.txtTextoLog.Name = "txtTextoLog"
        Me.txtTextoLog.ReadOnly = True
        Me.txtTextoLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextoLog.Size = New System.Drawing.Size(510, 470)
        Me.txtTextoLog.TabIndex = 0
        '
        'Log
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 614)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Log"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbbArquivosLog As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTextoLog As System.Windows.Forms.TextBox
    Friend WithEvents rdbLogEventos As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLogFalha As System.Windows.Forms.RadioButton
    Friend WithEvents btnRecarregar As System.Windows.Forms.Button
End Class
