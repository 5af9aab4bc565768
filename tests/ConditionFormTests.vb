Imports Microsoft.Data.Sqlite

''' <summary>
''' Drives the dialog through its own controls on a temporary SQLite table; needs a display (xvfb-run -a).
''' </summary>
Public Class ConditionFormTests
    ''' <summary>
    ''' Creates a SQLite file with a random name in the temp folder and points gg.mdf at it. It then
    ''' creates table 账户 with three text columns and one row, and builds the dialog on that table.
    ''' </summary>
    Private Shared Function OpenDialog() As ConditionForm
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        gg.mdf = "Data Source=" & file
        ' Brackets are needed because the column name 创建/日期 contains a slash.
        Using conn As New SqliteConnection(gg.mdf), cmd As New SqliteCommand("create table [账户] (名称 text, 用户 text, [创建/日期] text); insert into [账户] values ('邮箱', 'alice', '2024-01-02')", conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim form As New ConditionForm()
        form.BuildQuery(Nothing, "", "", "", "", "", "", "", "", "", "账户")
        ' Show rather than ShowDialog, so the test keeps running and can drive the controls.
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Sets the field, condition and value in that order, then clicks add. Selecting a name missing
    ''' from the list leaves SelectedItem Nothing, which the assert catches.
    ''' </summary>
    Private Shared Sub AddCondition(ByVal form As ConditionForm, ByVal field As String, ByVal condition As String, ByVal value As String)
        form.lb_fields.SelectedItem = field
        ' Without a field, bjk would open a modal message box.
        Assert.Equal(field, form.lb_fields.SelectedItem)
        form.lb_tj_tip.SelectedItem = condition
        form.cbxValue.Text = value
        form.bt_add.PerformClick()
    End Sub

    Private Shared Sub DoubleClick(ByVal control As Control)
        ' OnDoubleClick is protected on Control, so reflection calls it to raise DoubleClick as a
        ' user would.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ConditionsAreJoinedAndKeptInTheCacheOnOK()
        Using form As ConditionForm = OpenDialog()
            ' The field list follows the column order of the create table statement.
            Assert.Equal({"名称", "用户", "创建/日期"}, form.lb_fields.Items.Cast(Of String)())
            ' A double-click on the field list before any field is picked.
            DoubleClick(form.lb_fields)
            AddCondition(form, "名称", "等于", "邮箱")
            AddCondition(form, "用户", "包含", "li")
            ' Conditions are joined with " and ". 等于 renders as field='value' and 包含 as field like
            ' '%value%'.
            Assert.Equal("名称='邮箱' and 用户 like '%li%'", form.txt_keywords.Text)
            form.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.Equal("名称='邮箱' and 用户 like '%li%'", form.Keywords)
            Assert.Equal(form.Keywords, gg.v.bfa)
        End Using
    End Sub

    <Fact>
    Public Sub NegativeConditionWithEmptyValueAddsNothing()
        Using form As ConditionForm = OpenDialog()
            ' For each of these negative conditions an empty value adds nothing, so the keywords
            ' stay at the empty default "1=1".
            For Each condition As String In {"不等于", "开头不是", "不包含"}
                AddCondition(form, "名称", condition, "")
            Next
            Assert.Equal(0, form.lb_bj.Items.Count)
            Assert.Equal("1=1", form.txt_keywords.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedConditionAndClearEmptiesAll()
        Using form As ConditionForm = OpenDialog()
            AddCondition(form, "名称", "等于", "a")
            AddCondition(form, "用户", "开头是", "b")
            ' Deleting index 0 removes the first condition and leaves only the 开头是 one, rendered
            ' as like 'b%'.
            form.lb_bj.SelectedIndex = 0
            form.bt_del.PerformClick()
            Assert.Equal("用户 like 'b%'", form.txt_keywords.Text)
            AddCondition(form, "名称", "结尾是", "c")
            ' Button1 empties the list, and Keywords already reads "1=1" before any OK.
            form.Button1.PerformClick()
            Assert.Equal(0, form.lb_bj.Items.Count)
            Assert.Equal("1=1", form.Keywords)
            form.Cancel_Button.PerformClick()
            Assert.Equal(DialogResult.Cancel, form.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub DateFieldTakesItsValueFromTheDateControl()
        Using form As ConditionForm = OpenDialog()
            form.lb_fields.SelectedItem = "创建/日期"
            Assert.Equal("创建/日期", form.lb_fields.SelectedItem)
            form.lb_tj_tip.SelectedItem = "等于"
            ' With the date column selected, a double-click on the condition list shows the date
            ' control.
            DoubleClick(form.lb_tj_tip)
            Assert.True(form.Uc_date_select1.Visible)
            form.Uc_date_select1.TextBox1.Text = "2024-01-02"
            form.Uc_date_select1.Button1.PerformClick()
            ' After Button1 the value box is still empty; only after Button2 does add produce the
            ' date condition.
            Assert.Equal("", form.cbxValue.Text)
            form.Uc_date_select1.Button2.PerformClick()
            form.bt_add.PerformClick()
            Assert.Equal("创建/日期='2024-01-02'", form.txt_keywords.Text)
        End Using
    End Sub
End Class
