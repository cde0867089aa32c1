Imports System.Reflection
Imports DataNavi_UI

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form3Tests

    Private Shared Function Open() As Form3
        Dim f As New Form3
        f.Show()
        Return f
    End Function

    Private Shared Function Purchases(ByVal f As Form3) As CurrencyManager
        ' The manager is taken from DataGrid1's BindingContext with the same DataSet and member
        ' pair the grid is bound with, so it is the one the panel buttons move.
        Return CType(f.DataGrid1.BindingContext(f.DataSet1, "購入リスト"), CurrencyManager)
    End Function

    ' DataNavigater's buttons are DrawButtons, plain Controls with no PerformClick.
    Private Shared Sub Click(ByVal c As Control)
        ' Calling the Protected OnClick through reflection raises Click just as a real click
        ' would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub OpenFillsDataSet1FromTheDatabase()
        ' The form is never shown here, so the constructor alone must fill both tables, 3 rows
        ' each.
        Using f As New Form3
            Assert.Equal(3, f.DataSet1.Tables("購入リスト").Rows.Count)
            Assert.Equal(3, f.DataSet1.Tables("商品").Rows.Count)
            Assert.Equal("りんご", f.DataSet1.Tables("商品").Rows(0)("商品名"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsPurchasesOnTheLeftAndGoodsOnTheRight()
        Using f As Form3 = Open()
            Assert.Equal("購入リスト", f.DataGrid1.DataMember)
            Assert.Equal(3, Purchases(f).Count)
            Assert.Equal("商品", f.DataGrid2.DataMember)
            Assert.Equal("A001", f.TextBox1.Text)
            Assert.Equal("りんご", f.TextBox2.Text)
            ' The text boxes follow the current 商品 row, the first at open: A001, りんご, 120.
            Assert.Equal("120", f.TextBox3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NavigatorButtonsMoveOverGoods()
        Using f As Form3 = Open()
            ' The navigator's inner controls are found by name: the label and buttons sit inside
            ' pnlButtons.
            Dim pnl As Control = f.DataNavigater1.Controls("pnlButtons")
            Assert.Equal("1/3", pnl.Controls("lblRecordNo").Text)
            Click(pnl.Controls("btnNext"))
            Assert.Equal("A002", f.TextBox1.Text)
            Assert.Equal("みかん", f.TextBox2.Text)
            Assert.Equal("80", f.TextBox3.Text)
            ' DataGrid2 shares the navigator's manager, so Next also moves the grid to row index
            ' 1.
            Assert.Equal(1, f.DataGrid2.CurrentRowIndex)
            Click(pnl.Controls("btnLast"))
            Assert.Equal(2, f.DataNavigater1.Current.Position)
            Assert.Equal("3/3", pnl.Controls("lblRecordNo").Text)
            Click(pnl.Controls("btnPrior"))
            Assert.Equal("2/3", pnl.Controls("lblRecordNo").Text)
            Click(pnl.Controls("btnFirst"))
            Click(pnl.Controls("btnNext"))
            Assert.Equal("A002", CType(f.DataNavigater1.Current.Current, DataRowView)("商品コード"))
        End Using
    End Sub

    <Fact>
    Public Sub PanelButtonsMoveThePurchaseRows()
        Using f As Form3 = Open()
            f.btnLast.PerformClick()
            ' The panel buttons move the purchase list, not the goods, and show Position + 1 over
            ' Count.
            Assert.Equal("3/3", f.txtRowInfo.Text)
            Assert.Equal(2, f.DataGrid1.CurrentRowIndex)
            f.btnPrevi.PerformClick()
            Assert.Equal("2/3", f.txtRowInfo.Text)
            f.btnFirst.PerformClick()
            Assert.Equal("1/3", f.txtRowInfo.Text)
            f.btnNext.PerformClick()
            Assert.Equal(1, Purchases(f).Position)
        End Using
    End Sub

    <Fact>
    Public Sub AddAddsAPurchaseRow()
        Using f As Form3 = Open()
            f.btnAdd.PerformClick()
            Assert.Equal(4, Purchases(f).Count)
            ' The new row is placed last and made current: 3 rows become 4, at position 3.
            Assert.Equal(3, Purchases(f).Position)
        End Using
    End Sub

    <Fact>
    Public Sub EditBeginsAndCommitEndsTheCurrentRowsEdit()
        Using f As Form3 = Open()
            f.btnNext.PerformClick()
            f.btnEdit.PerformClick()
            Dim row As DataRowView = CType(Purchases(f).Current, DataRowView)
            ' Edit puts the current DataRowView into edit mode, and Commit ends it, keeping 99 in
            ' the second row.
            Assert.True(row.IsEdit)
            row("数量") = 99
            f.btnCommit.PerformClick()
            Assert.False(row.IsEdit)
            Assert.Equal(99, f.DataSet1.Tables("購入リスト").Rows(1)("数量"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCurrentPurchaseRow()
        Using f As Form3 = Open()
            f.btnDelete.PerformClick()
            Assert.Equal(2, Purchases(f).Count)
            ' Deleting the first purchase makes the next row, A002, current at position 0.
            Assert.Equal("A002", CType(Purchases(f).Current, DataRowView)("商品コード"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelCancelsTheCurrentEditAndRefreshesThePanel()
        Using f As Form3 = Open()
            f.btnLast.PerformClick()
            f.btnEdit.PerformClick()
            CType(Purchases(f).Current, DataRowView)("数量") = 99
            f.btnCancel.PerformClick()
            ' Cancel restores the stored 5, keeps position 2 and refreshes the text box to "3/3".
            Assert.Equal(5, f.DataSet1.Tables("購入リスト").Rows(2)("数量"))
            Assert.Equal(2, Purchases(f).Position)
            Assert.Equal("3/3", f.txtRowInfo.Text)
            f.btnAdd.PerformClick()
            f.btnCancel.PerformClick()
            ' Cancel on a row being added removes it, leaving 3 rows.
            Assert.Equal(3, Purchases(f).Count)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshTakesCurDataAgainFromTheGrid()
        Using f As Form3 = Open()
            ' Rebinding the grid to 商品 before Refresh checks that Refresh takes the manager from
            ' the grid again: Last then moves the grid to index 2 while the purchase list stays at
            ' 0.
            f.DataGrid1.SetDataBinding(f.DataSet1, "商品")
            f.btnRefresh.PerformClick()
            f.btnLast.PerformClick()
            Assert.Equal(2, f.DataGrid1.CurrentRowIndex)
            Assert.Equal(0, Purchases(f).Position)
        End Using
    End Sub

End Class
