' A form that records the user's choice in Caption and AllowEdit, then raises ActionRequested so a
' listener can read those properties.
Namespace PasswordManager
Public Class MainForm

#Region " 自定义部分 "
    Private mAllowEdit As Boolean = False
	Private mCaption As String  = ""
#End Region

#Region " 属性设置"
	Public Property AllowEdit() As Boolean
		Get
			Return mAllowEdit
		End Get
		Set(ByVal Value As Boolean)
			mAllowEdit = value
		End Set
	End Property
	
	Public Property Caption() As String
		Get
			Return mCaption
		End Get
		Set(ByVal Value As String)
			mCaption = value
		End Set
	End Property
	
	
#End Region

#Region " 自定义事件 "

	Public Delegate Sub ClickHandler(ByVal sender As Object, ByVal e As EventArgs)

	''' <summary>
	''' Replaces the sender with the form, so handlers never see which button was clicked.
	''' </summary>
	Private Sub OnActionRequested(ByVal sender As Object, ByVal e As EventArgs)
		RaiseEvent ActionRequested(Me, e)
	End Sub

	Public Event ActionRequested As ClickHandler

#End Region

    Public Sub New()
        MyBase.New()

        '该调用是 Windows Form 设计器所必需的。
        InitializeComponent()

    End Sub

#Region " 类的方法"

	'提交数据
	Private Sub Button1_Click(ByVal sender as Object, ByVal e As System.EventArgs) Handles Button1.Click
		' Properties are set before the event is raised, so handlers read the new values.
		Caption = ""
		AllowEdit = True
		OnActionRequested(sender, e)
	End Sub

	Private Sub Button2_Click(ByVal sender as Object, ByVal e As System.EventArgs) Handles Button2.Click
		' Takes the caption from TextBox1 and disallows editing, whereas Button1 clears it and
		' allows editing.
		Caption = TextBox1.Text
		AllowEdit = False
		OnActionRequested(sender, e)
	End Sub


#End Region


End Class
End Namespace
