Imports DataNavi_UI

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form3Tests

    <Fact>
    Public Sub OpenFillsDataSet1FromTheDatabase()
        Using f As New Form3
            Assert.Equal(3, f.DataSet1.Tables("購入リスト").Rows.Count)
            Assert.Equal(3, f.DataSet1.Tables("商品").Rows.Count)
            Assert.Equal("りんご", f.DataSet1.Tables("商品").Rows(0)("商品名"))
        End Using
    End Sub

End Class
