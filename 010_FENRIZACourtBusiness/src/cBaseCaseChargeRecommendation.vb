Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting

<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseChargeRecommendation", "(tblCaseChargeRecommendation table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Base, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeRecommendation", CollectionClassName:="cCaseChargeRecommendations", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblCaseChargeRecommendation table has no MS_Description Extended Property) - Individual Row Class for the tblCaseChargeRecommendation Table")> _
Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZABaseClassItem



End Class
