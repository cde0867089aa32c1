Imports System.Data.Odbc
Imports System.Reflection
Imports DataNavi_UI

Public Class Form2Tests

    ''' <summary>
    ''' Show raises the form's Load, so every test sees the form after its data has been loaded.
    ''' </summary>
    Private Shared Function Open() As Form2
        Dim f As New Form2
        f.Show()
        Return f
    End Function

    Private Shared Function Tbl(ByVal f As Form2) As DataTable
        ' The cast expects the grid to be bound straight to a DataTable and throws if it is bound
        ' to anything else.
        Return CType(f.DataGrid1.DataSource, DataTable)
    End Function

    Private Shared Function CurrentRow(ByVal f As Form2) As DataRowView
        ' The current row comes from the form's own BindingContext manager for that table, the
        ' same manager the buttons move.
        Return CType(f.BindingContext(Tbl(f)).Current, DataRowView)
    End Function

    <Fact>
    Public Sub OpenListsBuyListWithEditingLocked()
        Using f As Form2 = Open()
            Assert.Equal(3, Tbl(f).DefaultView.Count)
            Assert.Equal("A001", Tbl(f).Rows(0)("商品コード"))
            ' Editing is locked at open, so writing through the DataRowView throws DataException
            ' until Edit or Add is clicked.
            Assert.Throws(Of DataException)(Sub() CurrentRow(f)("商品名") = "X")
        End Using
    End Sub

    <Fact>
    Public Sub NavigationButtonsMoveAndShowThePosition()
        Using f As Form2 = Open()
            f.btnLast.PerformClick()
            ' The text box shows Position + 1 over Count, as the navigator label does: Last on 3
            ' rows gives "3/3".
            Assert.Equal("3/3", f.txtRowInfo.Text)
            f.btnPrevi.PerformClick()
            Assert.Equal("2/3", f.txtRowInfo.Text)
            f.btnFirst.PerformClick()
            Assert.Equal("1/3", f.txtRowInfo.Text)
            f.btnNext.PerformClick()
            Assert.Equal("2/3", f.txtRowInfo.Text)
            Assert.Equal("A002", CurrentRow(f)("商品コード"))
        End Using
    End Sub

    <Fact>
    Public Sub AddShowsAddAndLetsTheNewRowBeEdited()
        Using f As Form2 = Open()
            f.btnAdd.PerformClick()
            Assert.Equal("Add...", f.txtRowInfo.Text)
            ' Add adds a fourth row to the view and makes it current, so it shows "Add..." instead
            ' of "4/4".
            Assert.Equal(4, Tbl(f).DefaultView.Count)
            CurrentRow(f)("商品コード") = "A004"
            Assert.Equal("A004", CurrentRow(f)("商品コード"))
        End Using
    End Sub

    <Fact>
    Public Sub EditLetsTheCurrentRowBeEdited()
        Using f As Form2 = Open()
            f.btnEdit.PerformClick()
            CurrentRow(f)("商品名") = "X"
            Assert.Equal("X", CurrentRow(f)("商品名"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCurrentRow()
        Using f As Form2 = Open()
            f.btnNext.PerformClick()
            ' Next moves to A002, and deleting it leaves 2 rows, with A003 now second in the view.
            f.btnDelete.PerformClick()
            Assert.Equal(2, Tbl(f).DefaultView.Count)
            Assert.Equal("A003", Tbl(f).DefaultView(1)("商品コード"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteOnAnEmptyListDoesNothing()
        Using f As Form2 = Open()
            ' The fourth click comes when no rows are left and must not throw.
            For i As Integer = 1 To 4
                f.btnDelete.PerformClick()
            Next
            Assert.Equal(0, Tbl(f).DefaultView.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CancelDropsTheRowBeingAdded()
        Using f As Form2 = Open()
            f.btnAdd.PerformClick()
            ' Cancel on a row being added removes it again, leaving the 3 loaded rows.
            f.btnCancel.PerformClick()
            Assert.Equal(3, Tbl(f).DefaultView.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CancelRejectsTheCurrentRowsChanges()
        Using f As Form2 = Open()
            f.btnEdit.PerformClick()
            CurrentRow(f)("商品名") = "X"
            f.btnCancel.PerformClick()
            ' Cancel brings the first row back to its loaded value りんご.
            Assert.Equal("りんご", Tbl(f).Rows(0)("商品名"))
        End Using
    End Sub

    <Fact>
    Public Sub CommitAcceptsTheCurrentRowInMemoryOnly()
        Using f As Form2 = Open()
            f.btnEdit.PerformClick()
            CurrentRow(f)("商品名") = "X"
            f.btnCommit.PerformClick()
            Assert.Equal("X", Tbl(f).Rows(0)("商品名"))
            ' Commit accepts the row in memory, so its state is Unchanged.
            Assert.Equal(DataRowState.Unchanged, Tbl(f).Rows(0).RowState)
            Using g As Form2 = Open()
                ' A second form reloads from the database and still sees りんご, so Commit writes
                ' nothing back to the database.
                Assert.Equal("りんご", Tbl(g).Rows(0)("商品名"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CommitAddsTheRowBeingAdded()
        Using f As Form2 = Open()
            f.btnAdd.PerformClick()
            CurrentRow(f)("商品コード") = "A004"
            f.btnCommit.PerformClick()
            Assert.Equal("A004", Tbl(f).Rows(3)("商品コード"))
            Assert.Equal(DataRowState.Unchanged, Tbl(f).Rows(3).RowState)
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndCommitActOnTheCurrentRowAfterADeletion()
        Using f As Form2 = Open()
            f.btnDelete.PerformClick()
            f.btnEdit.PerformClick()
            CurrentRow(f)("商品名") = "X"
            f.btnCancel.PerformClick()
            ' The deleted first row stays in the table as Deleted, so Rows(1) is now the current
            ' row; Cancel undoes only its edit and the view still holds 2 rows.
            Assert.Equal("みかん", Tbl(f).Rows(1)("商品名"))
            Assert.Equal(2, Tbl(f).DefaultView.Count)
            f.btnEdit.PerformClick()
            CurrentRow(f)("商品名") = "Y"
            f.btnCommit.PerformClick()
            Assert.Equal(DataRowState.Unchanged, Tbl(f).Rows(1).RowState)
            ' Commit accepts only the current row: Rows(0) keeps its Deleted state, so nothing
            ' else in the table was accepted.
            Assert.Equal(DataRowState.Deleted, Tbl(f).Rows(0).RowState)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshDiscardsEveryChangeSinceTheLastAcceptAndLocksEditing()
        Using f As Form2 = Open()
            f.btnDelete.PerformClick()
            f.btnEdit.PerformClick()
            f.btnRefresh.PerformClick()
            ' Refresh undoes the deletion (back to 3 rows) and locks editing again even though
            ' Edit was clicked.
            Assert.Equal(3, Tbl(f).DefaultView.Count)
            Assert.False(Tbl(f).DefaultView.AllowEdit)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingClosesTheConnection()
        Dim f As Form2 = Open()
        ' Reflection reads the private connection field so the test can check that Close shuts it.
        Dim conn As OdbcConnection = GetType(Form2).GetField("dsConn", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Assert.Equal(ConnectionState.Open, conn.State)
        f.Close()
        Assert.Equal(ConnectionState.Closed, conn.State)
    End Sub

End Class
