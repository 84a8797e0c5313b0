Imports System.ComponentModel
Imports System.Data.Common

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' The Base Class is meant to be inherited by the cStatute this should only be modified 
''' by Staff in the event of upgrade situations. All methods written here are intended to be used.
''' </summary>
''' <remarks></remarks>
Partial Public MustInherit Class cBaseStatute
	Inherits FENRIZABaseClassItem 

'FK Child Collection Properties

	''' <summary>
	'''Returns a Collection of rows from dbo.tblStatuteFeeGroup (Stores groups of fees for the association of specific fee category assignments to combinations of statute and fee category) based on values of StatuteID = StatuteID 
	''' </summary>
	<ForeignKeyTable("tblStatuteFeeGroup", "StatuteID", "tblStatute", "StatuteID", CascadeSave:=True)>
	<Description("Returns a Collection of rows from dbo.tblStatute (Stores statute information including state statutes and municipal ordinances.) based on values of StatuteID ")>
	<Category("ForeignKeyChildProperty")>
	Public Overridable ReadOnly Property StatuteFeeGroups As cStatuteFeeGroups
		Get
			' The child collection is built once and cached, so later reads return the same
			' instance without querying again.
			If _FKT_StatuteFeeGroups Is Nothing Then
				_FKT_StatuteFeeGroups = New cStatuteFeeGroups(_DB, _GlobalClass)
				' A statute with no positive ID skips the query, so an unsaved record gets an
				' empty collection rather than a lookup.
				If ID > 0 Then
					Dim strSQL As String		
					strSQL = "SELECT " & _FKT_StatuteFeeGroups.GetCSVListofDBFields() & _
					" FROM " & _FKT_StatuteFeeGroups.GetTableName & " WITH (NOLOCK) " & _
					 " WHERE StatuteID = @StatuteID"

					Dim objCommand As DbCommand
					objCommand = _DB.GetCommand(strSQL)
					' The statute key is passed as a parameter, while the field list and table
					' name come from the collection itself.
					objCommand.Parameters.Add(_DB.Param("@StatuteID", StatuteID))
										
					Try
						_FKT_StatuteFeeGroups.Load(objCommand)
					Catch
						_FKT_StatuteFeeGroups = Nothing
						Throw
					Finally
						objCommand.Dispose()
					End Try
				End If
				' Parent links are set even when nothing was loaded, so groups added to a new
				' statute still reach it.
				_FKT_StatuteFeeGroups.ParentItem = Me
				' This cast throws InvalidCastException unless the instance is a cStatute.
				_FKT_StatuteFeeGroups.ParentStatute = CType(Me,cStatute)
				InitChildClass(_FKT_StatuteFeeGroups)
			End If
			Return _FKT_StatuteFeeGroups
		End Get
	End Property

'FK Parent Object Properties

'Indexes/SPROCS For This Class

	Protected Overrides Sub Dispose(ByVal disposing as Boolean)  
		' Children are only dereferenced here, not disposed.
		MyBase.Dispose(disposing)
		_FKT_CourtTypeStatutes = Nothing
		_FKT_StatuteEssentialFacts = Nothing
		_FKT_StatuteFees = Nothing
		_FKT_StatuteFeeGroups = Nothing
		_GlobalClass = Nothing
	End Sub
End Class
