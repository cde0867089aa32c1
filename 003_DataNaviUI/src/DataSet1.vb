''' <summary>
''' The typed DataSet of Form2 and Form3: Tables(0) 購入リスト and Tables(1) 商品, in the order in
''' which Form3 fills them, with the column names of the adapters' TableMappings.
''' </summary>
Public Class DataSet1
    Inherits DataSet

    Public Sub New()
        MyBase.New()
        Dim tbl As DataTable = Tables.Add("購入リスト")
        tbl.Columns.Add("ID", GetType(Integer))
        tbl.Columns.Add("商品コード", GetType(String))
        tbl.Columns.Add("商品名", GetType(String))
        tbl.Columns.Add("単価", GetType(Integer))
        tbl.Columns.Add("数量", GetType(Integer))
        tbl.Columns.Add("購入先名", GetType(String))
        tbl.Columns.Add("購入日", GetType(Date))
        tbl = Tables.Add("商品")
        tbl.Columns.Add("商品コード", GetType(String))
        tbl.Columns.Add("商品名", GetType(String))
        tbl.Columns.Add("単価", GetType(Integer))
    End Sub

End Class
