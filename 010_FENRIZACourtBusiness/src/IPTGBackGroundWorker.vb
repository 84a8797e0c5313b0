''' <summary>
''' Work tagged with a GUID that WorkIsCompleted passes back when it finishes.
''' </summary>
Public Interface IPTGBackGroundWorker
Delegate Sub WorkIsCompletedEventHandler(ByVal pGuid As Guid, ByVal e As System.EventArgs)
Event WorkIsCompleted As WorkIsCompletedEventHandler
Property GUID() As Guid
Property Globals As cGlobal
Sub Dispose()
End Interface
