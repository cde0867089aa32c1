Public Class Form3

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        OdbcDataAdapter2.Fill(Me.DataSet1.Tables(1))
        ' Tables are filled by index, so each adapter must match its table's place in DataSet1.
        OdbcDataAdapter1.Fill(Me.DataSet1.Tables(0))
        DataGrid1.DataSource = DataNavigater1.DataSource
        Me.BindingContext = DataNavigater1.BindingContext
    End Sub

    Private WithEvents curData As CurrencyManager

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' curData is only set by the refresh handler, so it must run before any navigation button
        ' is used.
        btnRefresh_Click(Me, e)
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Position clamps out-of-range values, so stepping past either end, or an empty list,
        ' changes nothing.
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

    Private Sub curData_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles curData.PositionChanged
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        curData.AddNew()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Position is -1 when the list is empty.
        If curData.Position >= 0 Then
            curData.RemoveAt(curData.Position)
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The manager is looked up by the grid's data source alone, without its data member,
        ' through the context taken from DataNavigater1.
        curData = CType(Me.BindingContext(DataGrid1.DataSource), CurrencyManager)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        curData.Refresh()
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
    End Sub
End Class
