Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#Const TriggerLibrary = "BusinessLayer"

''' <summary>
''' Collection class that adds only constructors to cBaseNotificationTypes. Loading and lookup
''' behaviour is inherited unchanged.
''' </summary>
<Description("Notification type admin table for  text notifications. - Collection of cNotificationType objects for tblNotificationType Table")> Public Class cNotificationTypes
	Inherits FENRIZA.Court.Business.cBaseNotificationTypes

    Public Sub New(ByVal pDB As Fenriza.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
	''' <summary>
	''' Forwards to the base parameterless constructor. Obsolete flags every direct use with a
	''' compiler warning.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
End Class
