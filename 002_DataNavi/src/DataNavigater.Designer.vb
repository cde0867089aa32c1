Partial Public Class DataNavigater
    Inherits System.Windows.Forms.UserControl

    'UserControl1 はコンポーネント一覧をオーバーライドして、 
    'コンポーネントのクリーンアップを行います。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Protected WithEvents btnFirst As DrawControls.DrawButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnFirst = New DrawControls.DrawButton()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnNext = New DrawControls.DrawButton()
        Me.btnLast = New DrawControls.DrawButton()
        Me.lblRecordNo = New System.Windows.Forms.Label()
        Me.btnPrior = New DrawControls.DrawButton()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFirst
        '
        Me.btnFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFirst.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFirst.Location = New System.Drawing.Point(0, 0)
        Me.btnFirst.MultiLine = False
        Me.btnFirst.MutilLineText = Nothing
        Me.btnFirst.MyButtonState = System.Windows.Forms.ButtonState.Normal
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(30, 24)
        Me.btnFirst.TabIndex = 1
        Me.btnFirst.Text = "|<<"
        Me.btnFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnNext)
        Me.pnlButtons.Controls.Add(Me.btnLast)
        Me.pnlButtons.Controls.Add(Me.lblRecordNo)
        Me.pnlButtons.Controls.Add(Me.btnPrior)
        Me.pnlButtons.Controls.Add(Me.btnFirst)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(216, 24)
        Me.pnlButtons.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNext.Location = New System.Drawing.Point(156, 0)
        Me.btnNext.MultiLine = False
        Me.btnNext.MutilLineText = Nothing
        Me.btnNext.MyButtonState = System.Windows.Forms.ButtonState.Normal
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 24)
        Me.btnNext.TabIndex = 12
        Me.btnNext.Text = ">"
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLast
        '
        Me.btnLast.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLast.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLast.Location = New System.Drawing.Point(186, 0)
        Me.btnLast.MultiLine = False
        Me.btnLast.MutilLineText = Nothing
        Me.btnLast.MyButtonState = System.Windows.Forms.ButtonState.Normal
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(30, 24)
        Me.btnLast.TabIndex = 11
        Me.btnLast.Text = ">>|"
        Me.btnLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRecordNo
        '
        Me.lblRecordNo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecordNo.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblRecordNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRecordNo.Location = New System.Drawing.Point(60, 0)
        Me.lblRecordNo.Name = "lblRecordNo"
        Me.lblRecordNo.Size = New System.Drawing.Size(98, 24)
        Me.lblRecordNo.TabIndex = 8
        Me.lblRecordNo.Text = "9999/9999"
        Me.lblRecordNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrior
        '
        Me.btnPrior.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrior.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrior.Location = New System.Drawing.Point(30, 0)
        Me.btnPrior.MultiLine = False
        Me.btnPrior.MutilLineText = Nothing
        Me.btnPrior.MyButtonState = System.Windows.Forms.ButtonState.Normal
        Me.btnPrior.Name = "btnPrior"
        Me.btnPrior.Size = New System.Drawing.Size(30, 24)
        Me.btnPrior.TabIndex = 4
        Me.btnPrior.Text = "<"
        Me.btnPrior.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataNavigater
        '
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "DataNavigater"
        Me.Size = New System.Drawing.Size(216, 24)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents pnlButtons As System.Windows.Forms.Panel
    Protected WithEvents btnPrior As DrawControls.DrawButton
    Protected WithEvents lblRecordNo As System.Windows.Forms.Label
    Protected WithEvents btnLast As DrawControls.DrawButton
    Protected WithEvents btnNext As DrawControls.DrawButton

End Class
