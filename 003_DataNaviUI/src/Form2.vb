' Loads the BuyList rows over ODBC into the table tbl, shows them in DataGrid1 and moves through
' them with the CurrencyManager curData. Editing is locked through the table's default view and
' unlocked only by the Edit button or for a row being added. The locked state is restored each
' time the position moves. btnRefresh_Click must run before any button or the position handler
' uses curData, so Form2_Load calls it after filling tbl.
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.Odbc
Public Class Form2

#Region " Windows Formデザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

#End Region

#Region "コメント"

    Private dsSample As New DataSet
    Private dsConn As OdbcConnection
    Private dsaBuyList As OdbcDataAdapter
    Private WithEvents curData As CurrencyManager
    ''' <summary>
    ''' Starts at -1 so the first move to row 0 is never taken as a repeat.
    ''' </summary>
    Private curPosition As Integer = -1
    Private tbl As New DataTable("tbl1")

#End Region

#Region "コメント"

    Private Sub Connection()
        ' Must run before Fill in Form2_Load, because it creates the adapter that Fill uses.
        dsConn = New OdbcConnection(OdbcConnection1.ConnectionString)
        dsConn.Open()

        dsaBuyList = New OdbcDataAdapter
        dsaBuyList.SelectCommand = New OdbcCommand("Select * from BuyList", dsConn)

    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Connection()
        tbl.Clear()
        dsaBuyList.Fill(tbl)
        ' Binds the grid and creates curData, which every navigation button needs.
        btnRefresh_Click(Me, e)

    End Sub

#End Region

#Region "コメント"

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click

        ' For example, with 5 rows this moves to position 4.
        curData.Position = curData.Count - 1

    End Sub

    Private Sub btnPrevi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevi.Click

        curData.Position -= 1

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        curData.Position += 1

    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click

        curData.Position = 0

    End Sub
#End Region

#Region "コメント"

    Private Sub curData_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles curData.PositionChanged

        ' Under Mono each change of AllowEdit raises PositionChanged again with no move; only a move
        ' goes on, or Edit would be locked at once and a new row locked and unlocked without end.
        If curData.Position = curPosition Then Exit Sub
        curPosition = curData.Position
        ' Each move locks editing again, so an Edit unlock lasts only for the row it was given on.
        tbl.DefaultView.AllowEdit = False           'デフォルトビュー(DataGridの参照元)の編集許可を外す
        Dim row As DataRowView = curData.Current    '移動したカレントレコードのDataRowViewを取得
        If row.Row.RowState = DataRowState.Detached Then 'Addされた行の場合はカレントレコードのデータビューの編集許可を与える
            txtRowInfo.Text = "Add..."
            tbl.DefaultView(curData.Position).DataView.AllowEdit = True
        Else
            row.Row.EndEdit()
            ' For example, position 0 of 5 rows shows "1/5".
            txtRowInfo.Text = String.Format("{0}/{1}", curData.Position + 1, curData.Count)
        End If

    End Sub

#End Region


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        curData.AddNew()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        tbl.DefaultView(curData.Position).DataView.AllowEdit = True

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Skips the delete when there is no current row.
        If curData.Position >= 0 Then
            curData.RemoveAt(curData.Position)
        End If

    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        DataGrid1.SetDataBinding(tbl, "")
        ' Assigning the WithEvents field attaches curData_PositionChanged to this manager.
        curData = CType(Me.BindingContext(tbl), CurrencyManager)
        tbl.DefaultView.AllowEdit = False


        ' Discards every change not yet accepted, including added, edited and deleted rows.
        tbl.RejectChanges()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' The row still being added stays Detached until its edit ends, so only its edit is
        ' cancelled; any other row rejects its own changes.
        Dim row As DataRowView = curData.Current
        If row.Row.RowState = DataRowState.Detached Then
            curData.CancelCurrentEdit()
        Else
            ' Restores this row to the values it had at its last AcceptChanges.
            row.Row.RejectChanges()
        End If

        ' Redraws the bound controls so they show the restored values.
        curData.Refresh()

    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click

        ' Ending the edit of the row still being added puts it into tbl.
        Dim row As DataRowView = curData.Current
        row.EndEdit()
        ' Marks the row as unchanged, so a later Refresh with RejectChanges keeps it.
        row.Row.AcceptChanges()

    End Sub
    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closes the connection opened in Connection.
        dsConn.Close()
    End Sub
End Class
