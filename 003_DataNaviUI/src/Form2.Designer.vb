Partial Class Form2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnPrevi As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtRowInfo As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents DataNavigater1 As DataNavi.DataNavigater
    Friend WithEvents OdbcSelectCommand1 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcInsertCommand1 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcConnection1 As System.Data.Odbc.OdbcConnection
    Friend WithEvents OdbcDataAdapter1 As System.Data.Odbc.OdbcDataAdapter
    Friend WithEvents OdbcSelectCommand2 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcInsertCommand2 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcDataAdapter2 As System.Data.Odbc.OdbcDataAdapter
    Friend WithEvents DataSet1 As DataNavi_UI.DataSet1

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnPrevi = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.txtRowInfo = New System.Windows.Forms.TextBox
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.DataSet1 = New DataNavi_UI.DataSet1
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCommit = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.DataNavigater1 = New DataNavi.DataNavigater
        Me.OdbcSelectCommand1 = New System.Data.Odbc.OdbcCommand
        Me.OdbcConnection1 = New System.Data.Odbc.OdbcConnection
        Me.OdbcInsertCommand1 = New System.Data.Odbc.OdbcCommand
        Me.OdbcDataAdapter1 = New System.Data.Odbc.OdbcDataAdapter
        Me.OdbcSelectCommand2 = New System.Data.Odbc.OdbcCommand
        Me.OdbcInsertCommand2 = New System.Data.Odbc.OdbcCommand
        Me.OdbcDataAdapter2 = New System.Data.Odbc.OdbcDataAdapter
        Me.Panel1.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFirst
        '
        Me.btnFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFirst.Location = New System.Drawing.Point(0, 0)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(32, 28)
        Me.btnFirst.TabIndex = 0
        Me.btnFirst.Text = "<<"
        '
        'btnPrevi
        '
        Me.btnPrevi.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrevi.Location = New System.Drawing.Point(32, 0)
        Me.btnPrevi.Name = "btnPrevi"
        Me.btnPrevi.Size = New System.Drawing.Size(32, 28)
        Me.btnPrevi.TabIndex = 0
        Me.btnPrevi.Text = "<"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.btnLast)
        Me.Panel1.Controls.Add(Me.txtRowInfo)
        Me.Panel1.Controls.Add(Me.btnPrevi)
        Me.Panel1.Controls.Add(Me.btnFirst)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 337)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(392, 28)
        Me.Panel1.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Location = New System.Drawing.Point(328, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(32, 28)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = ">"
        '
        'btnLast
        '
        Me.btnLast.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLast.Location = New System.Drawing.Point(360, 0)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(32, 28)
        Me.btnLast.TabIndex = 10
        Me.btnLast.Text = ">>"
        '
        'txtRowInfo
        '
        Me.txtRowInfo.AutoSize = False
        Me.txtRowInfo.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtRowInfo.Location = New System.Drawing.Point(64, 0)
        Me.txtRowInfo.Name = "txtRowInfo"
        Me.txtRowInfo.Size = New System.Drawing.Size(164, 28)
        Me.txtRowInfo.TabIndex = 9
        Me.txtRowInfo.Text = "0/0"
        Me.txtRowInfo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = "商品"
        Me.DataGrid1.DataSource = Me.DataSet1
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(12, 60)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(256, 172)
        Me.DataGrid1.TabIndex = 3
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "DataSet1"
        Me.DataSet1.Locale = New System.Globalization.CultureInfo("ja-JP")
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(296, 68)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "新規"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(296, 96)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(64, 24)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "編集"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(296, 124)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "削除"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(296, 236)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(64, 24)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "更新"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(296, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "取消"
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(296, 208)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(64, 24)
        Me.btnCommit.TabIndex = 4
        Me.btnCommit.Text = "確定"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(36, 280)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(84, 19)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = "TextBox1"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(124, 280)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(84, 19)
        Me.TextBox2.TabIndex = 5
        Me.TextBox2.Text = "TextBox1"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(212, 280)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(84, 19)
        Me.TextBox3.TabIndex = 5
        Me.TextBox3.Text = "TextBox1"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(296, 180)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "保存"
        '
        'DataNavigater1
        '
        Me.DataNavigater1.DataMember = "購入リスト"
        Me.DataNavigater1.DataSource = Me.DataSet1
        Me.DataNavigater1.Location = New System.Drawing.Point(68, 32)
        Me.DataNavigater1.Name = "DataNavigater1"
        Me.DataNavigater1.Size = New System.Drawing.Size(200, 24)
        Me.DataNavigater1.TabIndex = 6
        '
        'OdbcSelectCommand1
        '
        Me.OdbcSelectCommand1.CommandText = "SELECT ID, 商品コード, 商品名, 単価, 数量, 購入先名, 購入日 FROM 購入リスト"
        Me.OdbcSelectCommand1.Connection = Me.OdbcConnection1
        '
        'OdbcConnection1
        '
        Me.OdbcConnection1.ConnectionString = CType(configurationAppSettings.GetValue("OdbcConnection1.ConnectionString", GetType(System.String)), String)
        '
        'OdbcInsertCommand1
        '
        Me.OdbcInsertCommand1.CommandText = "INSERT INTO 購入リスト(商品コード, 商品名, 単価, 数量, 購入先名, 購入日) VALUES (?, ?, ?," & _
        " ?, ?, ?)"
        Me.OdbcInsertCommand1.Connection = Me.OdbcConnection1
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("商品コード", System.Data.Odbc.OdbcType.NVarChar, 50, "商品コード"))
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("商品名", System.Data.Odbc.OdbcType.NVarChar, 50, "商品名"))
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("単価", System.Data.Odbc.OdbcType.Int, 0, "単価"))
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("数量", System.Data.Odbc.OdbcType.Int, 0, "数量"))
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("購入先名", System.Data.Odbc.OdbcType.NVarChar, 50, "購入先名"))
        Me.OdbcInsertCommand1.Parameters.Add(New System.Data.Odbc.OdbcParameter("購入日", System.Data.Odbc.OdbcType.DateTime, 0, "購入日"))
        '
        'OdbcDataAdapter1
        '
        Me.OdbcDataAdapter1.InsertCommand = Me.OdbcInsertCommand1
        Me.OdbcDataAdapter1.SelectCommand = Me.OdbcSelectCommand1
        Me.OdbcDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "購入リスト", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("商品コード", "商品コード"), New System.Data.Common.DataColumnMapping("商品名", "商品名"), New System.Data.Common.DataColumnMapping("単価", "単価"), New System.Data.Common.DataColumnMapping("数量", "数量"), New System.Data.Common.DataColumnMapping("購入先名", "購入先名"), New System.Data.Common.DataColumnMapping("購入日", "購入日")})})
        '
        'OdbcSelectCommand2
        '
        Me.OdbcSelectCommand2.CommandText = "SELECT 商品コード, 商品名, 単価 FROM 商品"
        Me.OdbcSelectCommand2.Connection = Me.OdbcConnection1
        '
        'OdbcInsertCommand2
        '
        Me.OdbcInsertCommand2.CommandText = "INSERT INTO 商品(商品コード, 商品名, 単価) VALUES (?, ?, ?)"
        Me.OdbcInsertCommand2.Connection = Me.OdbcConnection1
        Me.OdbcInsertCommand2.Parameters.Add(New System.Data.Odbc.OdbcParameter("商品コード", System.Data.Odbc.OdbcType.NVarChar, 50, "商品コード"))
        Me.OdbcInsertCommand2.Parameters.Add(New System.Data.Odbc.OdbcParameter("商品名", System.Data.Odbc.OdbcType.NVarChar, 50, "商品名"))
        Me.OdbcInsertCommand2.Parameters.Add(New System.Data.Odbc.OdbcParameter("単価", System.Data.Odbc.OdbcType.Int, 0, "単価"))
        '
        'OdbcDataAdapter2
        '
        Me.OdbcDataAdapter2.InsertCommand = Me.OdbcInsertCommand2
        Me.OdbcDataAdapter2.SelectCommand = Me.OdbcSelectCommand2
        Me.OdbcDataAdapter2.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "商品", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("商品コード", "商品コード"), New System.Data.Common.DataColumnMapping("商品名", "商品名"), New System.Data.Common.DataColumnMapping("単価", "単価")})})
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(392, 365)
        Me.Controls.Add(Me.DataNavigater1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.btnSave)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
