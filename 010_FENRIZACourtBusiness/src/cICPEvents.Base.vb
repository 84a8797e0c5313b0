Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting

#Region "BaseICPEvents Class: FENRIZABaseClass"
<System.ComponentModel.Category("Foreign Collections")> _
<System.ComponentModel.Description("Holds relevant data pertaining to an event that has processed in In Court Processing.  - Collection Class for the tblICPEvent Table")> _
Partial Public Class cICPEvents
End Class
#End Region
