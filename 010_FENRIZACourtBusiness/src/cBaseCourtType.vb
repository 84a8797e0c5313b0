' Abstract row class for the tblCourtType table, carrying attributes that record its table, item
' and collection class names and its audit, modify and admin flags. Its one member resolves which
' cGlobal instance this row works with.
Imports System.ComponentModel
Imports INTK = FENRIZA.BM.DL.Interfaces
Imports FENRIZA.Court.DL
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable()> _
<FENRIZATableInfo("tblCourtType", "Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtType", CollectionClassName:="cCourtTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc. - Individual Row Class for the tblCourtType Table")> _
Partial Public MustInherit Class cBaseCourtType
  Inherits FENRIZABaseClassItem

#Region " Class Variables "

#End Region  'Class Variables


#Region " Events "

#End Region  'Events


#Region " Properties "

  ''' <summary>
  ''' Falls back to the shared data-layer globals, so a caller gets a cGlobal whether or not
  ''' _GlobalClass was set.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' An assigned _GlobalClass takes precedence over the shared instance.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

#End Region  'Properties


End Class
