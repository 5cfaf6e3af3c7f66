<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class select_form
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(select_form))
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Button3 = New System.Windows.Forms.Button
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowEditing = False
        Me.Grid.ColumnInfo = "10,1,0,0,0,115,Columns:0{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""顧客コー" & _
            "ド"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:164;Caption:""名前"";TextAlign:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width" & _
            ":194;Caption:""ふりがな"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Visible:Fals" & _
            "e;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "8{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "9{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.Grid.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(496, 416)
        Me.Grid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:ＭＳ ゴシック, 14.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:Contr" & _
            "olText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{" & _
            "BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Fla" & _
            "t,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:Control" & _
            "DarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:Co" & _
            "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackC" & _
            "olor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.Grid.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button3.Location = New System.Drawing.Point(316, 424)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(152, 60)
        Me.Button3.TabIndex = 84
        '
        'select_form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(496, 494)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Grid)
        Me.Name = "select_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "選択ウインドウ"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
