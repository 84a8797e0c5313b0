Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' SqlDataSource whose run-time view goes through the court data layer. FENRIZAClassName names
''' the item class used for insert, update and delete.
''' </summary>
Public Class FENRIZADataSource
	Inherits SqlDataSource

	Protected _FENRIZAClassName As String = ""

	Public Property FENRIZAClassName() As String
		Get
			Return _FENRIZAClassName
		End Get
		Set(ByVal value As String)
			_FENRIZAClassName = value
		End Set
	End Property

	Public Sub New()
	End Sub

	Protected Overrides Function CreateDataSourceView(ByVal viewName As String) As SqlDataSourceView
		' The designer gets the stock view. At run time that view is wrapped together with the
		' request context and session.
		If Me.DesignMode Then
			Return MyBase.CreateDataSourceView(viewName)
		Else
			Return New FENRIZADataSourceView(Me, viewName, Me.Context, MyBase.CreateDataSourceView(viewName), Me.Context.Session)
		End If
	End Function

	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		MyBase.OnLoad(e)
	End Sub

	Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
		MyBase.Render(writer)
	End Sub

End Class
