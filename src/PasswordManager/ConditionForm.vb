' A query-condition dialog that turns the user's field, operator and value choices into a string
' of SQL-style predicates. BuildQuery loads the column names of the named table into lb_fields.
' bt_add calls bjk to build one predicate into the staging list lbxTj1, then moves it into lb_bj.
' After each change, set_txt_selectStr joins lb_bj into txt_keywords and Keywords copies the
' trimmed text. When the form closes, Keywords is passed to tl.Modify.
Imports PasswordManager.xg
Namespace PasswordManager
Public Class ConditionForm
    Public Keywords As String

    Dim dt_a1 As Boolean
    Dim dt_tbx1 As DataTable
    Dim dt_lbx2 As DataTable

    '参数传递
    Public Sub BuildQuery(ByVal dt_tbx As DataTable, ByVal lbx_fields As String, ByVal lbx_tips As String, ByVal lbx_values As String, _
                           ByVal lbx_tbx As String, ByVal btn_add As String, ByVal btn_del As String, ByVal btn_ClientDataBase As String, _
                           ByVal tbx_KeyWord As String, ByVal lbx_tj As String, ByVal brv As String)
        dt_tbx1 = dt_tbx
        ' A "]" in the table name is doubled so the name stays inside its bracketed identifier,
        ' and only the resulting columns feed lb_fields.
        dt_lbx2 = dt.GetDataTable(String.Format("select  * from  [{0}]  ", Replace(brv, "]", "]]")), gg.mdf)
        For Each column As DataColumn In dt_lbx2.Columns
            lb_fields.Items.Add(column.ColumnName)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ConditionForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        '把查询条件保存到缓存中
        tl.Modify(gg.v.bfa, Keywords)
    End Sub
    '选择查询条件
    Private Sub lb_fields_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_fields.DoubleClick
        ' Clearing the operator means the next add fails in bjk until an operator is chosen again,
        ' because a missing selection trims to "".
        lb_tj_tip.SelectedIndex = -1
        cbxValue.Visible = True
        Uc_date_select1.Visible = False
        If lb_fields.SelectedItem IsNot Nothing Then lbxTj1.Items.Add(lb_fields.SelectedItem)
        set_txt_selectStr()
        Keywords = txt_keywords.Text.Trim
    End Sub
    '添加筛选条件
    Private Sub bt_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_add.Click
        'ok=true时设置筛我条件
        Dim ok As Boolean = bjk(lb_fields.SelectedItem, lb_tj_tip.SelectedItem, cbxValue.Text.Trim)
        If ok = True Then
            ' The last staged item is the predicate bjk just appended, even if a field name was
            ' staged before it by a double-click.
            lb_bj.Items.Add(lbxTj1.Items(lbxTj1.Items.Count - 1))
            lbxTj1.Items.Clear()
            lbxTj1.Tag = ""
            set_txt_selectStr()
        End If
        ' Keywords is refreshed even when bjk rejected the input, so it always mirrors the text
        ' box.
        Keywords = txt_keywords.Text.Trim
    End Sub
    '移除筛选条件
    Private Sub bt_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_del.Click
        If lb_bj.SelectedIndex <> -1 Then lb_bj.Items.RemoveAt(lb_bj.SelectedIndex)
        lb_tj_tip.SelectedIndex = -1
        set_txt_selectStr()
        Keywords = txt_keywords.Text.Trim
    End Sub
    '设置查询条件
    Private Function bjk(ByVal zdm As String, ByVal tj As String, _
           ByVal ts As String) As Boolean
        If zdm Is Nothing OrElse zdm.Trim = "" Then
            MsgBox("请先选择一个字段名！", MsgBoxStyle.Exclamation, "提示")
            Return False
        End If
        ' Doubling single quotes keeps the value inside its SQL literal. For example, value a'b
        ' with 开头是 on field Name gives Name like 'a''b%'.
        ts = Replace(ts, "'", "''")
        Dim condition As String
        Select Case Trim(tj)
            Case "" '未选择条件
                MsgBox("请选择一个筛选条件！", MsgBoxStyle.Exclamation, "提示")
                Return False
            Case "等于"
                condition = zdm & "='" & ts & "'"
            Case "不等于"
                condition = zdm & "<>'" & ts & "' "
                ' For this operator an empty value returns False with no message, so nothing is
                ' staged. The same holds for 开头不是 and 不包含.
                If cbxValue.Text.Trim = "" Then Return False
            Case "开头是"
                condition = zdm & " like '" & ts & "%'"
            Case "开头不是"
                condition = zdm & " not like '" & ts & "%'"
                If cbxValue.Text.Trim = "" Then Return False
            Case "结尾是"
                condition = zdm & " like '%" & ts & "'"
            Case "结尾不是"
                condition = zdm & " not like '%" & ts & "'"
            Case "包含"
                condition = zdm & " like '%" & ts & "%'"
            Case "不包含"
                condition = zdm & " not like '%" & ts & "%'"
                If cbxValue.Text.Trim = "" Then Return False
        End Select

        ' Tag records the field used by the staged predicate, and bt_add resets it to "" after
        ' moving the predicate.
        lbxTj1.Tag = zdm
        lbxTj1.Items.Add(condition)
        cbxValue.Text = ""
        Return True
    End Function
    '改变筛选条件
    Private Sub set_txt_selectStr()
        Dim ars As String = ""
        For i = 0 To lb_bj.Items.Count - 1
            If i = lb_bj.Items.Count - 1 Then
                ars = ars + lb_bj.Items(i).ToString
            Else
                ars = ars + lb_bj.Items(i).ToString + " and "
            End If
        Next
        ' An empty list yields "1=1", a predicate that is always true. Two items A='1' and B like
        ' '%x%' give A='1' and B like '%x%'.
        If ars.Length = 0 Then ars = "1=1"
        txt_keywords.Text = ars

    End Sub

    Private Sub lb_tj_tip_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_tj_tip.DoubleClick
        cbxValue.Width = 340
        cbxValue.Visible = True
        Uc_date_select1.Visible = False

        ' Fields whose name contains "/日期" get the date control instead of the free-text box.
        If lb_fields.SelectedItem IsNot Nothing AndAlso lb_fields.SelectedItem.ToString.IndexOf("/日期") <> -1 Then
            cbxValue.Visible = False
            Uc_date_select1.Visible = True
        End If

    End Sub

    '日期控件的确定把输入的日期作为条件值
    Private Sub Uc_date_select1_ActionRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles Uc_date_select1.ActionRequested
        ' The date control's caption becomes the condition value only while the control disallows
        ' editing.
        If Not Uc_date_select1.AllowEdit Then cbxValue.Text = Uc_date_select1.Caption
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '清空
        lb_bj.Items.Clear()
        ' Clearing both lists and the operator resets the text to "1=1".
        lbxTj1.Items.Clear()
        lb_tj_tip.SelectedIndex = -1
        set_txt_selectStr()
        Keywords = txt_keywords.Text.Trim
    End Sub
End Class
End Namespace
