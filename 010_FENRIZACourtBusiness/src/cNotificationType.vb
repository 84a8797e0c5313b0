Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#Const TriggerLibrary = "BusinessLayer"

''' <summary>
''' Row class that adds only constructors to cBaseNotificationType. All loading, saving and field
''' behaviour comes from the base.
''' </summary>
<Description("Notification type admin table for  text notifications. - Individual Row Class for the tblNotificationType Table")> Public Class cNotificationType
	Inherits FENRIZA.Court.Business.cBaseNotificationType

    Public Sub New(ByVal pDB As Fenriza.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
	''' <summary>
	''' Forwards to the base parameterless constructor. The Obsolete attribute makes callers get a
	''' compiler warning.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
End Class
