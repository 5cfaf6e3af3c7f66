Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(80, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(480, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ただいまデータベースの接続"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(480, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "テストを行って居ます。"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(480, 32)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "しばらくお待ちください。"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(14, 27)
        Me.ClientSize = New System.Drawing.Size(600, 238)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SHOPPERS DATABASE CHECKER"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
