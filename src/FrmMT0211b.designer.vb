<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT0211b
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMT0211b))
        Me.CntHP = New cntHaedPanel.cntHeadPanel
        Me.mrsHACYU = New GrapeCity.Win.ElTabelle.MultiRowSheet
        Me.lbl処理区分 = New System.Windows.Forms.Label
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        CType(Me.mrsHACYU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CntHP.Location = New System.Drawing.Point(0, 1)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 1
        Me.CntHP.TabStop = False
        '
        'mrsHACYU
        '
        Me.mrsHACYU.AutoSize = True
        Me.mrsHACYU.Data = CType(resources.GetObject("mrsHACYU.Data"), GrapeCity.Win.ElTabelle.TemplateData)
        Me.mrsHACYU.HResizeTipFormat = ""
        Me.mrsHACYU.Location = New System.Drawing.Point(0, 133)
        Me.mrsHACYU.MaxMRows = 0
        Me.mrsHACYU.Name = "mrsHACYU"
        Me.mrsHACYU.RowFooters.MaxMFooters = 0
        Me.mrsHACYU.RowHeaders.MaxMHeaders = 0
        Me.mrsHACYU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsHACYU.ShowScrollTip = System.Windows.Forms.ScrollBars.Vertical
        Me.mrsHACYU.Size = New System.Drawing.Size(1002, 450)
        Me.mrsHACYU.TabIndex = 15
        Me.mrsHACYU.Text = "MultiRowSheet1"
        Me.mrsHACYU.VScrollCount = 1
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(0, 65)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 32)
        Me.lbl処理区分.TabIndex = 23
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 615)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 24
        Me.CntFP.TabStop = False
        '
        'FrmMT0211b
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 706)
        Me.KeyPreview = True
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.mrsHACYU)
        Me.Controls.Add(Me.CntHP)
        Me.Name = "FrmMT0211b"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT0211B"
        CType(Me.mrsHACYU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents mrsHACYU As GrapeCity.Win.ElTabelle.MultiRowSheet
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
End Class
