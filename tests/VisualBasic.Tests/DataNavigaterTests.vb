Imports DataNavi
Imports DataNavi_UI

''' <summary>
''' Each test builds its own DataNavigater and table, so no navigation state carries over from one
''' test to the next.
''' </summary>
Public Class DataNavigaterTests

    ' A subclass reaches the Protected Move subs and the label.
    Private Class Navigater
        Inherits DataNavigater

        ''' <summary>
        ''' Maps a word to one of the Protected Move subs; any other word falls through the Select
        ''' Case and does nothing.
        ''' </summary>
        Public Sub Go(ByVal where As String)
            Select Case where
                Case "First" : MoveFirst()
                Case "Prior" : MovePrior()
                Case "Next" : MoveNext()
                Case "Last" : MoveLast()
            End Select
        End Sub

        Public ReadOnly Property RecordNo() As String
            Get
                Return lblRecordNo.Text
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds a one-column table named 商品 with one row per code, so an empty call gives a table
    ''' with no rows.
    ''' </summary>
    Private Shared Function Goods(ByVal ParamArray codes() As String) As DataTable
        Dim tbl As New DataTable("商品")
        tbl.Columns.Add("商品コード")
        For Each code As String In codes
            tbl.Rows.Add(code)
        Next
        ' Marks every row Unchanged, so a later RejectChanges undoes only rows added after this
        ' point, as the empty-list test relies on.
        tbl.AcceptChanges()
        Return tbl
    End Function

    <Fact>
    Public Sub BindsADataTableADataViewAndADataSetWithADataMember()
        Dim nav As New DataNavigater
        Dim tbl As DataTable = Goods("A001", "A002", "A003")
        nav.DataSource = tbl
        ' Assert.Same checks the reference: the navigator must use the manager from its own
        ' BindingContext for this table, not a new one.
        Assert.Same(nav.BindingContext(tbl), nav.Current)
        Assert.Equal(3, nav.Current.Count)

        ' The filter drops A002, so the view holds 2 of the 3 rows and the manager's Count must
        ' follow the view, not the table.
        Dim view As New DataView(tbl, "商品コード <> 'A002'", "", DataViewRowState.CurrentRows)
        nav.DataSource = view
        Assert.Same(nav.BindingContext(view), nav.Current)
        Assert.Equal(2, nav.Current.Count)

        Dim ds As New DataSet1
        ds.Tables("商品").Rows.Add("A001", "りんご", 120)
        ' DataMember is set before DataSource, so the navigator must resolve the member when the
        ' DataSet arrives; the 商品 table holds the single row added above.
        nav.DataMember = "商品"
        nav.DataSource = ds
        Assert.Same(nav.BindingContext(ds.Tables("商品")), nav.Current)
        Assert.Equal(1, nav.Current.Count)

        Dim plain As New DataSet
        plain.Tables.Add(Goods("A001", "A002"))
        ' DataMember is still 商品 here, so a plain DataSet is resolved by table name just as the
        ' typed one is.
        nav.DataSource = plain
        Assert.Same(nav.BindingContext(plain.Tables("商品")), nav.Current)

        nav.DataSource = ds
        ' Changing DataMember after DataSource must rebind Current to the named table without
        ' DataSource being set again.
        nav.DataMember = "購入リスト"
        Assert.Same(nav.BindingContext(ds.Tables("購入リスト")), nav.Current)
    End Sub

    <Fact>
    Public Sub AValueThatIsNeitherIListNorIListSourceThrows()
        Dim nav As New DataNavigater
        ' Assert.Throws matches the exact type, so the setter must throw a plain Exception and not
        ' a subclass.
        Assert.Throws(Of Exception)(Sub() nav.DataSource = "A001")
    End Sub

    <Fact>
    Public Sub NothingClearsDataMember()
        Dim nav As New DataNavigater
        nav.DataMember = "商品"
        nav.DataSource = New DataSet1
        ' Setting Nothing must reset DataMember to "" as well as clearing the source.
        nav.DataSource = Nothing
        Assert.Null(nav.DataSource)
        Assert.Equal("", nav.DataMember)
    End Sub

    <Fact>
    Public Sub TheMoveSubsMoveCurrentAndTheLabelShowsPositionOverCount()
        Dim nav As New Navigater
        nav.DataSource = Goods("A001", "A002", "A003")
        ' The label is Position + 1 over Count: Last on 3 rows gives Position 2 and "3/3".
        nav.Go("Last")
        Assert.Equal(2, nav.Current.Position)
        Assert.Equal("3/3", nav.RecordNo)
        nav.Go("Prior")
        Assert.Equal("2/3", nav.RecordNo)
        nav.Go("First")
        Assert.Equal("1/3", nav.RecordNo)
        nav.Go("Next")
        Assert.Equal(1, nav.Current.Position)
        Assert.Equal("2/3", nav.RecordNo)
    End Sub

    <Fact>
    Public Sub TheLabelShowsNoneOnAnEmptyListAndAddOnAnAddedRow()
        Dim nav As New Navigater
        ' With no rows the label shows "0/0" instead of "1/0".
        nav.DataSource = Goods()
        Assert.Equal("0/0", nav.RecordNo)
        Dim tbl As DataTable = Goods("A001")
        nav.DataSource = tbl
        ' The row is added after binding, so its state is Added; moving onto it shows "Add..."
        ' instead of "2/2".
        tbl.Rows.Add("A002")
        nav.Go("Last")
        Assert.Equal("Add...", nav.RecordNo)
        tbl.RejectChanges()
        tbl.Rows(0).Delete()
        ' No Move call comes between the deletion and the check, so the label must update on list
        ' changes alone: RejectChanges removes A002, deleting A001 leaves 0 rows, and the label
        ' reads "0/0".
        Assert.Equal("0/0", nav.RecordNo)

        Dim codes As New ArrayList(New String() {"A001", "A002"})
        ' Current is set straight to a manager over an ArrayList, whose items have no row state,
        ' so Next from 0 shows the plain "2/2".
        nav.Current = CType(nav.BindingContext(codes), CurrencyManager)
        nav.Go("Next")
        Assert.Equal("2/2", nav.RecordNo)
    End Sub

    <Fact>
    Public Sub WithNoManagerTheButtonsDoNothingAndTheLabelShowsNone()
        Dim nav As New Navigater
        ' With no manager yet, Go must not throw.
        nav.Go("Next")
        nav.DataSource = New ArrayList
        Assert.Equal("0/0", nav.RecordNo)
    End Sub

    <Fact>
    Public Sub DataSourceChangedAndDataMemberChangedAreRaised()
        Dim nav As New DataNavigater
        Dim raised As New List(Of String)
        AddHandler nav.DataSourceChanged, Sub(e) raised.Add("DataSource")
        AddHandler nav.DataMemberChanged, Sub(e) raised.Add("DataMember")
        nav.DataMember = "商品"
        nav.DataSource = New DataSet1
        ' Each setter raises its own event as it runs, so the order follows the order of the
        ' assignments.
        Assert.Equal(New String() {"DataMember", "DataSource"}, raised)
    End Sub

End Class
