<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialTyper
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SerialTyper))
        Me.btn_start = New System.Windows.Forms.Button()
        Me.tb_Serial = New System.Windows.Forms.TextBox()
        Me.Timer_type = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer_countdown = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'btn_start
        '
        Me.btn_start.Location = New System.Drawing.Point(157, 41)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.Size = New System.Drawing.Size(75, 23)
        Me.btn_start.TabIndex = 0
        Me.btn_start.Text = "Type"
        Me.btn_start.UseVisualStyleBackColor = True
        '
        'tb_Serial
        '
        Me.tb_Serial.ForeColor = System.Drawing.Color.Gray
        Me.tb_Serial.Location = New System.Drawing.Point(12, 12)
        Me.tb_Serial.Name = "tb_Serial"
        Me.tb_Serial.Size = New System.Drawing.Size(220, 20)
        Me.tb_Serial.TabIndex = 1
        Me.tb_Serial.Text = "[Paste Serial]"
        '
        'Timer_type
        '
        Me.Timer_type.Interval = 200
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 41)
        Me.ProgressBar1.Maximum = 50
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(139, 23)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Value = 50
        Me.ProgressBar1.Visible = False
        '
        'Timer_countdown
        '
        '
        'SerialTyper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 75)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.tb_Serial)
        Me.Controls.Add(Me.btn_start)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SerialTyper"
        Me.Text = "Serial Typer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_start As System.Windows.Forms.Button
    Friend WithEvents tb_Serial As System.Windows.Forms.TextBox
    Friend WithEvents Timer_type As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer_countdown As System.Windows.Forms.Timer

End Class
