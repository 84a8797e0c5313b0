<Serializable()>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseCharge", "Stores the charge (statute) information and sentencing for the charge for a case.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ForeignParent, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseCharge", CollectionClassName:="cCaseCharges", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<System.ComponentModel.Category("Foreign Parents")>
<System.ComponentModel.Description("Stores the charge (statute) information and sentencing for the charge for a case. - Individual Row Class for the tblCaseCharge Table")>
Partial Public MustInherit Class cBaseCaseCharge
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
#Region " Declarations "

  '1755-5610	TblCaseCharge.CaseChargeID	int	4	4	-2147483648	2147483647	0	'		(3, 1)			0	(n/a)	(n/a)	(n/a)	NO	no	no
  '   1757-5610	TblCaseCharge.CaseID	int	4	4	-2147483648	2147483647	0	'The CaseID identifies the case in which the charge is associated.  The CaseID is a auto increment value which means it is automatically assigned by the system and can not be altered by the user.  It is a numeric value.		(3, 1)			0	(n/a)	(n/a)	(n/a)	NO	no	(n/a)
  '   1772-5610	TblCaseCharge.SAOCaseNumber	varchar	15	15	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1762-5610	TblCaseCharge.OffenseDate	datetime	8	23	0	0	0	'		NO		(5, 6)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  Protected _OffenseDate As DateTime
  '   1763-5610	TblCaseCharge.ArrestDate	datetime	8	23	0	0	0	'		NO		(5, 6)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  Protected _ArrestDate As DateTime
  '   1764-5610	TblCaseCharge.ArrestingAgencyID	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1775-5610	TblCaseCharge.ArrestingCaseNumber	varchar	20	20	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1788-5610	TblCaseCharge.OBTSNumber	varchar	100	100	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1757-5610	TblCaseCharge.CitationID	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1757-5610	TblCaseCharge.StatuteID	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.ChargePhase	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SetBondAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)

  '   1772-5610	TblCaseCharge.InitialSequenceNumber	int	4	4	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.StatuteID	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.ChargeStatus	varchar	5	5	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1760-5610	TblCaseCharge.DrugType	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.ChargeWeapons	varchar	3	3	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.ChargeRange	varchar	4	4	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.ChargeAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.ChargeUnit	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610   TblCaseCharge.InitialStatuteDescription varchar 60 60 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.InitialChargeLevel varchar 15 15 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.InitialChargeDegree varchar 2 2 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.InitialGeneralOffenseCharacter varchar 50 50 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.InitialOffenseActivity varchar 3 3 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)

  '   1772-5610	TblCaseCharge.ProsecutorSequenceNumber	int	4	4	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.ProsecutorStatuteID	int	4	4	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.ProsecutorChargeStatus varchar 5 5 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1760-5610	TblCaseCharge.ProsecutorDrugType	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.ProsecutorChargeWeapons	varchar	3	3	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.ProsecutorChargeRange	varchar	4	4	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.ProsecutorChargeAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.ProsecutorChargeUnit	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ProsecutorFileDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ProsecutorFileDate As DateTime
  '   1763-5610	TblCaseCharge.ProsecutorFinalDecisionDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ProsecutorFinalDecisionDate As DateTime
  '   1763-5610	TblCaseCharge.ProsecutorFinalAction	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ProsecutorDefermentType	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ProsecutorDefermentDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ProsecutorDefermentDate As DateTime
  '   1772-5610   TblCaseCharge.ProsecutorStatuteDescription varchar 60 60 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.ProsecutorChargeLevel varchar 15 15 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.ProsecutorChargeDegree varchar 2 2 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.ProsecutorGeneralOffenseCharacter varchar 50 50 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.ProsecutorOffenseActivity         varchar 3 3 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)

  '   1772-5610	TblCaseCharge.CourtSequenceNumber	int	4	4	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.CourtStatuteID	int	4	4	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.CourtChargeStatus varchar 5 5 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1760-5610	TblCaseCharge.CourtDrugType	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.CourtChargeWeapons	varchar	3	3	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.CourtChargeRange	varchar	4	4	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.CourtChargeAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.CourtChargeUnit	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.CourtDecisionDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _CourtDecisionDate As DateTime
  '   1763-5610	TblCaseCharge.CourtActionTaken	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.CourtFinalPlea	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.CourtFinalPleaEnteredDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _CourtFinalPleaEnteredDate As DateTime
  '   1772-5610   TblCaseCharge.CourtStatuteDescription varchar 60 60 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.CourtChargeLevel varchar 15 15 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.CourtChargeDegree varchar 2 2 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.CourtGeneralOffenseCharacter varchar 50 50 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)
  '   1772-5610   TblCaseCharge.CourtOffenseActivity     varchar 3 3 0 0 0 '' YES (11,1) 0 (n/a) (n/a) (n/a) no no (n/a)

  '   1763-5610	TblCaseCharge.ReOpenDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ReOpenDate As DateTime
  '   1772-5610	TblCaseCharge.ReOpenReason	varchar	3	3	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ReOpenedChargeClosedDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ReOpenedChargeClosedDate As DateTime
  '   1763-5610	TblCaseCharge.AppealDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _AppealDate As DateTime
  '   1757-5610	TblCaseCharge.ArrestPartyNameID	int	4	4	0	0	0	'		YES		(3, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.DispositionPartyNameID	int	4	4	0	0	0	'		YES		(3, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.SentenceImposedDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _SentenceImposedDate As DateTime
  '   1763-5610	TblCaseCharge.SentenceEffectiveDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _SentenceEffectiveDate As DateTime
  '   1757-5610	TblCaseCharge.JudgeID	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1772-5610	TblCaseCharge.JurisdictionRetained	tinyint	1	1	0	255	0	'		YES		(2, 1)	((1))		0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.SentenceStatus	smallint	2	2	-32768	32767	0	'		YES		(1, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.SentenceStatusCaseNumber	varchar	15	15	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.SentenceStatusChargeCount	smallint	2	2	-32768	32767	0	'		YES		(1, 1)			0	(n/a)	(n/a)	(n/a)	YES	no	(n/a)
  '   1772-5610	TblCaseCharge.SentenceNotes	varchar	300	1500	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)

  '   1772-5610	TblCaseCharge.CourtDocketNumber	char	30	30	0	0	0	'		NO		(10, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.MinConfinementCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.MaxConfinementCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.MinConfinementYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.MinConfinementMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.MinConfinementDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.MaxConfinementYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.MaxConfinementMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.MaxConfinementDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSMinConfinementYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSMinConfinementMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSMinConfinementDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSMaxConfinementYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSMaxConfinementMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSMaxConfinementDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)

  '   1771-5610	TblCaseCharge.ConfinementTypeCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SuspendConfinementYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.SuspendConfinementMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SuspendConfinementDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSSuspendConfinementYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSSuspendConfinementMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSSuspendConfinementDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.CreditTimeServedCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.CreditTimeServedYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.CreditTimeServedMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.CreditTimeServedDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSCreditTimeServedHours	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1771-5610	TblCaseCharge.ProbationTypeCode	varchar	2	2	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.ProbationLengthCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.ProbationLengthYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.ProbationLengthMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.ProbationLengthDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSProbationLengthYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSProbationLengthMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSProbationLengthDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.CommunityControlYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.CommunityControlMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.CommunityControlDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSCommunityControlYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSCommunityControlMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSCommunityControlDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1771-5610	TblCaseCharge.DLActionCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.LicenseSuspendedCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.LicenseSuspendedYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.LicenseSuspendedMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.LicenseSuspendedDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1770-5610	TblCaseCharge.LicenseReceivedByCourt	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	NO	no	(n/a)
  '  1757-5610	TblCaseCharge.OBTSLicenseSuspendedYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.OBTSLicenseSuspendedMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.OBTSLicenseSuspendedDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.FineAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.CourtCostAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1763-5610	TblCaseCharge.RestitutionAmount	decimal	9	17	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1793-5610	TblCaseCharge.SentenceProvision1	varchar	2000	7800	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1793-5610	TblCaseCharge.SentenceProvision2	varchar	2000	7800	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1793-5610	TblCaseCharge.SentenceProvision3	varchar	2000	7800	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1793-5610	TblCaseCharge.SentenceProvision4	varchar	2000	7800	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1775-5610	TblCaseCharge.SentenceProvision5	varchar	20	20	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision1	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision2	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision3	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision4	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision5	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision6	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.SpecialSentenceProvision7	varchar	60	60	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.DrugTraffickingTermYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.DrugTraffickingTermMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1757-5610	TblCaseCharge.DrugTraffickingTermDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1757-5610	TblCaseCharge.OBTSDrugTraffickingTermYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSDrugTraffickingTermMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSDrugTraffickingTermDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1772-5610	TblCaseCharge.CostOfSupervisionRate	decimal	9	17	0	0	0	'		NO		(6, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.CountyOfSupervision	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.CommunityServiceHours	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.RestitutionID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.PlaintiffAttorneyID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.DefendantAttorneyID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1775-5610	TblCaseCharge.TrialType	varchar	20	20	0	0	0	'		NO		(11, 1)			0	(n/a)	(n/a)	(n/a)	NO	no	(n/a)
  '   1770-5610	TblCaseCharge.VerdictTypeCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1770-5610	TblCaseCharge.AppearanceTypeCode	varchar	2	2	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.DLRestrictedCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.LicenseRestrictedCode	varchar	2	2	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.LicenseRestrictedYears	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.LicenseRestrictedMonths	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1757-5610	TblCaseCharge.LicenseRestrictedDays	decimal	5	9	0	0	0	'		YES		(6, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSLicenseRestrictedYears	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.OBTSLicenseRestrictedMonths	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.OBTSLicenseRestrictedDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.FailureTermDays	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '1757-5610	TblCaseCharge.FailureTermCreditTimeServed	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.GuidelinesWaived	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.DLReExam	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.IsDocketed	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.DocketSentencingChangesOnly	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.CaseProcessActionID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.SentencingJudgeID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1772-5610	TblCaseCharge.Commitment	varchar	50	50	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1775-5610	TblCaseCharge.FollowedBy	varchar	20	20	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.JudicialWarning	bit	1	1	*	*	*	'		YES		(11, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1770-5610	TblCaseCharge.AlternativeCourtSanction	bit	1	1	*	*	*	'		YES		(11, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.NonJudicial	bit	1	1	*	*	*	'		YES		(11, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.ImpoundmentVIN	varchar	30	30	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ImpoundmentNoticeDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ImpoundmentNoticeDate As DateTime
  '   1770-5610	TblCaseCharge.ImpoundmentPlateNumber	varchar	20	20	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1757-5610	TblCaseCharge.ImpoundmentVehicleYear	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.ImpoundmentVehicleMake	varchar	30	30	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1770-5610	TblCaseCharge.ImpoundmentVehicleModel	varchar	30	30	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1770-5610	TblCaseCharge.ImpoundmentVehicleColor	varchar	30	30	0	0	0	'		YES		(11, 1)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1757-5610	TblCaseCharge.ImpoundmentDays	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.ImpoundmentOwnerID	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.ImpoundmentLienHolderID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1763-5610	TblCaseCharge.VerdictDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('01/01/1900')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _VerdictDate As DateTime
  ' 1770-5610	TblCaseCharge.IDISchool	bit	1	1	*	*	*	'		YES		(11, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  ' 1770-5610	TblCaseCharge.ChildRestraintSchool	bit	1	1	*	*	*	'		YES		(11, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.CreateByUserID	int	4	4	-2147483648	2147483647	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.CreateDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _CreateDate As DateTime
  ' 1757-5610	TblCaseCharge.ModifyByUserID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1763-5610	TblCaseCharge.ModifyDate	datetime	8	23	0	0	0	'		YES		(5, 6)	('n/a')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ModifyDate As DateTime
  '   1772-5610	TblCaseCharge.OBTSErrorMessages	varchar	2500	10000	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.DispositionJudgeID	int	4	4	0	0	0	'		YES		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '  1757-5610	TblCaseCharge.SentencingSchoolHours	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '   1757-5610	TblCaseCharge.DisposedByID	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.BookingNumber	varchar	30	30	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.RefNumber	varchar	30	30	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.CommunityControlLengthCode	varchar	2	2	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.ProbationStartDate	datetime	8	23	0	0	0	'		NO		(5, 6)	(mindate)		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ProbationStartDate As DateTime
  '4305-5610	TblCaseCharge.ConfinementStartDate	datetime	8	23	0	0	0	'		NO		(5, 6)	(mindate)		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _ConfinementStartDate As DateTime
  '4305-5610	TblCaseCharge.WaivedAttorney	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.MandateDate	datetime	8	23	0	0	0	'		NO		(5, 6)	(mindate)		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _MandateDate As DateTime
  '4305-5610	TblCaseCharge.AppealBondAmount	decimal	9	17	0	0	0	'		NO		(6, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.AmendedBondAmount	decimal	9	17	0	0	0	'		NO		(6, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.DirectFiling	bit	1	1	*	*	*	'		NO		(11, 1)	('0')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.RestitutionAmountSentencing	decimal	9	17	0	0	0	'		NO		(6, 1)	(0)		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.ComplaintNumber	varchar	20	20	0	0	0	'		YES		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.ChargePoints	int	4	4	-2147483648	2147483647	0	'		NO		(3, 1)	((0))		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '4305-5610	TblCaseCharge.DLSuspensionStartDate	datetime	8	23	0	0	0	'		NO		(5, 6)	('mindate')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _DLSuspensionStartDate As DateTime
  '4305-5610	TblCaseCharge.DLSuspensionEndDate	datetime	8	23	0	0	0	'		NO		(5, 6)	('mindate')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _DLSuspensionEndDate As DateTime
  '4305-5610	TblCaseCharge.DLModifySuspensionStartDate	datetime	8	23	0	0	0	'		NO		(5, 6)	('mindate')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _DLModifySuspensionStartDate As DateTime
  '4305-5610	TblCaseCharge.DLModifySuspensionEndDate	datetime	8	23	0	0	0	'		NO		(5, 6)	('mindate')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  Protected _DLModifySuspensionEndDate As DateTime
  '4305-5610	TblCaseCharge.DLModificationCode	varchar	2	2	0	0	0	'		NO		(11, 1)	('')		0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '10703-5610	TblCaseCharge.CourtStatuteModifiedReason	varchar	20	20	0	0	0	'		YES		(11, 1)			0	(n/a)	(n/a)	(n/a)	no	no	(n/a)
  '11754-5610   TblCaseCharge.InitialEssentialFacts varchar (max) 2147483647 2147483647 0 0 0 '' NO (11,1) ('') 0 (n/a) (n/a) (n/a) no no (n/a)
  '11754-5610   TblCaseCharge.ProsecutorEssentialFacts varchar (max) 2147483647 2147483647 0 0 0 '' NO (11,1) ('') 0 (n/a) (n/a) (n/a) no no (n/a)
  '11754-5610   TblCaseCharge.CourtEssentialFacts varchar (max) 2147483647 2147483647 0 0 0 '' NO (11,1) ('') 0 (n/a) (n/a) (n/a) no no (n/a)
  '10703-5610   TblCaseCharge.InitialEssentialFactID int 4 4 -2147483648 2147483647 0 '' YES (3,1) (0) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '10703-5610   TblCaseCharge.ProsecutorEssentialFactID int 4 4 -2147483648 2147483647 0 '' YES (3,1) (0) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '10703-5610   TblCaseCharge.CourtEssentialFactID int 4 4 -2147483648 2147483647 0 '' YES (3,1) (0) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '14144-5610   TblCaseCharge.ProbationEndDate  datetime 8 23 0 0 0 '' YES (5,6) (mindate) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  Protected _ProbationEndDate As DateTime
  '15054-5610 TblCaseCharge.ProsecutorDefermentStatus varchar 2 2 0 0 0 '' YES (11,1) (n/a) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15054-5610 TblCaseCharge.ProsecutorDefermentEndDate  datetime 8 23 0 0 0 '' YES (5,6) (n/a) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  Protected _ProsecutorDefermentEndDate As DateTime

  '15281-5610 TblCaseCharge.TextField1 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField2 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField3 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField4 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField5 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField6 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField7 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField8 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField9 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField10 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField11 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField12 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField13 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField14 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField15 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField16 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField17 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField18 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField19 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField20 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField21 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField22 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField23 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField24 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.TextField25 varchar 50 50 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)
  '15281-5610 TblCaseCharge.CourtProvision varchar (max) 2147483647 2147483647 0 0 0 '' YES (11,1) (n/w) (n/a) (n/a) (n/a) (n/a) no no (n/a)

#End Region

#Region " Public Events "


#End Region

#Region " Member variables and Properties for each child class (parent collection) "

#Region " FKT_CaseChargeProbationConditions, MTM "
  ''' <summary>
  ''' Each FKT_ field holds one child collection of the charge. The fields are declared without an
  ''' initializer, so each is Nothing until assigned. As fields of a Serializable class, each
  ''' collection is also serialized with the record whenever it is set.
  ''' </summary>
  Protected _FKT_CaseChargeProbationConditions As cCaseChargeProbationConditions


#End Region
#Region " FKT_CaseChargeProbationDosages, MTM "
  Protected _FKT_CaseChargeProbationDosages As cCaseChargeProbationDosages


#End Region
#Region " FKT_CaseChargeProbationSanctions, MTM "
  Protected _FKT_CaseChargeProbationSanctions As cCaseChargeProbationSanctions


#End Region
#Region " FKT_CaseChargeRecommendations, MTM "
  Protected _FKT_CaseChargeRecommendations As cCaseChargeRecommendations


#End Region
#Region " FKT_CaseChargeSentences, MTM "
  ''' <summary>
  ''' Sentence rows are kept in this collection, separate from the sentencing columns held
  ''' directly on the charge.
  ''' </summary>
  Protected _FKT_CaseChargeSentences As cCaseChargeSentences


#End Region
#Region " FKT_CaseChargeSentenceProvisions, MTM "
  ''' <summary>
  ''' Provision rows are kept in this collection, separate from SentenceProvision1 through
  ''' SentenceProvision5 on the charge.
  ''' </summary>
  Protected _FKT_CaseChargeSentenceProvisions As cCaseChargeSentenceProvisions


#End Region
#Region " FKT_CaseChargeSentenceStatuses, MTM "
  Protected _FKT_CaseChargeSentenceStatuses As cCaseChargeSentenceStatuses


#End Region
#Region " FKT_CaseChargeSpecialSentenceProvisions, MTM "
  ''' <summary>
  ''' Special provision rows are kept in this collection, separate from SpecialSentenceProvision1
  ''' through SpecialSentenceProvision7 on the charge.
  ''' </summary>
  Protected _FKT_CaseChargeSpecialSentenceProvisions As cCaseChargeSpecialSentenceProvisions


#End Region
#Region " FKT_PartyImages, MTM "
  Protected _FKT_PartyImages As cPartyImages


#End Region

#End Region

End Class
