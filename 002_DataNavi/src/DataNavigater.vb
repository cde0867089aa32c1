' Provides a record navigator control that binds to a list-shaped data source and moves a
' CurrencyManager taken from the control's BindingContext. Setting DataSource, and for a DataSet
' also DataMember, picks the manager. The four buttons call the protected Move methods, which
' change its Position. Position changes arrive through the WithEvents field and update
' lblRecordNo, as do assignments to Current and both change notifications. For a DataSet, setting
' DataMember before DataSource avoids the message box shown when DataSource arrives with an empty
' member.
Imports System.ComponentModel

Public Class DataNavigater

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください

    End Sub

    ''' <summary>
    ''' WithEvents is needed for mCurrent_PositionChanged. Assigning Current also refreshes the
    ''' label.
    ''' </summary>
    Private WithEvents mCurrent As System.Windows.Forms.CurrencyManager
    Property Current() As CurrencyManager
    Get
        Return mCurrent
    End Get
    Set(ByVal Value As CurrencyManager)
        mCurrent = Value
        SetRecordNo()
    End Set
    End Property

    Dim mDataSource As Object
    <CategoryAttribute("dotNETMagazine"), _
    DescriptionAttribute("DataSource"), _
    TypeConverterAttribute("System.Windows.Forms.Design.DataSourceConverter, System.Design, Culture=neutral")> _
    Public Property DataSource() As Object
    Get
        Return mDataSource
    End Get
    Set(ByVal Value As Object)
        ' Only Nothing, an IList or an IListSource passes; anything else throws before any state
        ' changes.
        If Not (Value Is Nothing) AndAlso _
        (Not TypeOf Value Is IList) AndAlso _
        (Not TypeOf Value Is IListSource) Then
            Throw New Exception("データがコントロールにBinding出来ませんでした")
        End If
        mDataSource = Value


        ' Because mDataSource was just set to Value, this test holds for every non-Nothing value,
        ' so the Else branch handles only Nothing.
        If Not DataSource Is Nothing AndAlso _
        DataSource.Equals(Value) Then
            ' Binding failures are shown in a message box rather than thrown, and
            ' DataSourceChanged is still raised afterwards. A list that is none of the three data
            ' types keeps the previous manager.
            Try
                If TypeOf DataSource Is DataTable Then
                    mCurrent = CType(Me.BindingContext(DataSource), CurrencyManager)
                ElseIf TypeOf DataSource Is DataView Then
                    mCurrent = CType(Me.BindingContext(DataSource), CurrencyManager)
                ElseIf TypeOf DataSource Is DataSet Then
                    Try
                        ' A DataSet needs a table name: with an empty DataMember no manager is
                        ' chosen and the message is shown instead.
                        If DataMember <> "" Then
                            mCurrent = CType(Me.BindingContext(CType(DataSource, DataSet).Tables(DataMember)), CurrencyManager)
                        Else
                            Throw New Exception("DataSourceとして認識できません")
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source)
            End Try
            OnDataSourceChanged(New EventArgs)
        Else
            ' Clearing the source drops the manager and shows "0/0", and a DataMember that is
            ' Nothing or non-empty is reset to "". No DataSourceChanged is raised here, though
            ' resetting DataMember raises DataMemberChanged.
            If Value Is Nothing OrElse Value Is DBNull.Value Then
                Current = Nothing
                If Not "".Equals(DataMember) Then
                    mDataSource = Nothing
                    DataMember = ""
                Else
                End If
            Else
            End If
        End If
    End Set
    End Property

    Dim mDataMember As String
    <EditorAttribute("System.Windows.Forms.Design.DataMemberListEditor, System.Design, Culture=neutral", GetType(System.Drawing.Design.UITypeEditor)), _
    DefaultValueAttribute(CType(Nothing, Type), ""), CategoryAttribute("dotNETMagazine"), DescriptionAttribute("DataMember")> _
    Public Property DataMember() As String
    Get
        Return mDataMember
    End Get
    Set(ByVal Value As String)
        mDataMember = Value
        ' The test holds for any non-Nothing value, so every such assignment, even an unchanged
        ' one, rebinds and raises DataMemberChanged; assigning Nothing raises nothing.
        If Not DataMember Is Nothing AndAlso DataMember.Equals(Value) Then
            OnDataMemberChanged(New EventArgs)
        Else
        End If
    End Set
    End Property

    Public Event DataMemberChanged(ByVal e As EventArgs)
    Public Event DataSourceChanged(ByVal e As EventArgs)

    Protected Sub MoveFirst()
        If Not Me.mCurrent Is Nothing Then Me.mCurrent.Position = 0
    End Sub
    Protected Sub MovePrior()
        If Not Me.mCurrent Is Nothing Then Me.mCurrent.Position -= 1
    End Sub
    Protected Sub MoveNext()
        If Not Me.mCurrent Is Nothing Then Me.mCurrent.Position += 1
    End Sub
    Protected Sub MoveLast()
        ' On an empty list Count - 1 is -1.
        If Not Me.mCurrent Is Nothing Then Me.mCurrent.Position = Me.mCurrent.Count - 1
    End Sub
    Protected Sub SetRecordNo()
        ' Shows a 1-based position over the count, so Position 0 of 5 gives "1/5". Position -1
        ' shows 0, and so does a control with no manager.
        If Me.mCurrent Is Nothing Then
            Me.lblRecordNo.Text = "0/0"
            Exit Sub
        End If
        Me.lblRecordNo.Text = String.Format( _
        "{0}/{1}", IIf(Me.mCurrent.Position = -1, 0, Me.mCurrent.Position + 1), _
        IIf(Me.mCurrent.Count = -1, 0, Me.mCurrent.Count))
    End Sub


    ' Execute events

    Protected Sub OnDataSourceChanged(ByVal e As EventArgs)
        SetRecordNo()
        RaiseEvent DataSourceChanged(e)
    End Sub
    Protected Sub OnDataMemberChanged(ByVal e As EventArgs)
        If Not Me.DataSource Is Nothing Then
            ' Only a DataSet needs a table picked by name; for other sources the existing manager
            ' stays and only the label is refreshed.
            If TypeOf DataSource Is DataSet AndAlso DataMember <> "" Then
                mCurrent = CType(Me.BindingContext(CType(DataSource, DataSet).Tables(DataMember)), CurrencyManager)
            End If
            SetRecordNo()
        End If
        RaiseEvent DataMemberChanged(e)
    End Sub

    ' End of events

    ' Change events
    Private Sub mCurrent_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCurrent.PositionChanged
        ' A DataRowView row that has been added but not yet committed shows "Add..." instead of
        ' a number.
        Dim dr As DataRowView = Nothing
        ' Current is read only when a row is selected; an item that is not a DataRowView leaves dr
        ' as Nothing, so the number is shown.
        If Me.mCurrent.Position <> -1 Then dr = TryCast(Me.mCurrent.Current, DataRowView)
        If Not dr Is Nothing AndAlso dr.Row.RowState = DataRowState.Added Then
            Me.lblRecordNo.Text = "Add..."
        Else
            SetRecordNo()
        End If
    End Sub

    ' Button click events

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ' The Move methods are Protected, so a derived control can navigate the same way these
        ' buttons do.
        MoveFirst()
    End Sub
    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        MoveLast()
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        MoveNext()
    End Sub
    Private Sub btnPrior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrior.Click
        MovePrior()
    End Sub

End Class
