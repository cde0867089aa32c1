''' <summary>
''' A form that shows two ODBC-filled tables in grids and drives DataGrid1's rows with buttons to
''' move, add, edit, delete, cancel and commit. The constructor fills both tables, binds DataGrid1
''' through DataNavigater1 and shares its binding context. Load then fetches the grid's
''' CurrencyManager into curData, which every button uses and whose PositionChanged event keeps the
''' row counter current.
''' </summary>
Public Class Form3

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        OdbcDataAdapter2.Fill(Me.DataSet1.Tables(1))
        OdbcDataAdapter1.Fill(Me.DataSet1.Tables(0))
        DataGrid1.SetDataBinding(DataNavigater1.DataSource, DataGrid1.DataMember)
        ' Sharing one binding context makes lookups by the same source and member return the same
        ' manager.
        Me.BindingContext = DataNavigater1.BindingContext
        ' The navigator is handed the manager for DataGrid2's rows.
        DataNavigater1.Current = CType(DataGrid2.BindingContext(DataGrid2.DataSource, DataGrid2.DataMember), CurrencyManager)
    End Sub

    Private WithEvents curData As CurrencyManager

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs the refresh handler so that curData is set before any button touches it.
        btnRefresh_Click(Me, e)
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' With 5 rows this sets Position to 4; the manager clamps out-of-range positions, so the
        ' other move buttons need no bounds check.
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
        ' Position is zero-based, so the first of 5 rows shows "1/5".
        txtRowInfo.Text = String.Format("{0}/{1}", curData.Position + 1, curData.Count)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        curData.AddNew()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        CType(curData.Current, DataRowView).BeginEdit()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Position is -1 on an empty list, so this skips a RemoveAt(-1).
        If curData.Position >= 0 Then
            curData.RemoveAt(curData.Position)
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The manager is looked up by the grid's data source and data member, the 購入リスト rows that
        ' DataGrid1 shows, through the grid's own context: the one taken from DataNavigater1, or
        ' under Mono the form's first one, which the grid keeps.
        curData = CType(DataGrid1.BindingContext(DataGrid1.DataSource, DataGrid1.DataMember), CurrencyManager)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        curData.CancelCurrentEdit()
        ' Refresh redraws the bound controls with the restored values.
        curData.Refresh()
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        curData.EndCurrentEdit()
    End Sub
End Class
