Imports FENRIZA.SharedRemoting

Public Class ChangeTrackingTests

  ''' <summary>
  ''' Wrapping the first assignments in SuppressDirty makes them the baseline rather than changes;
  ''' ID is set afterwards, and the first test shows that setting it does not make the widget dirty.
  ''' </summary>
  Private Shared Function CleanWidget() As cWidget
    Dim w As New cWidget()
    w.SuppressDirty = True
    w.Name = "Sprocket"
    w.Amount = 3
    w.SuppressDirty = False
    w.ID = 5
    Return w
  End Function

  <Fact>
  Public Sub TheFirstOriginalValueIsKeptAndRevertRestoresIt()
    Dim w As cWidget = CleanWidget()
    Assert.False(w.IsDirty)

    w.Name = "Cog"
    w.Name = "Gear"
    Assert.True(w.IsDirty)
    Assert.True(w.HasAnyOfFieldChanged("Amount,Name"))
    ' After two changes, the original value is still the first one, Sprocket, not the intermediate
    ' Cog.
    Assert.Equal("Sprocket", w.GetFieldOriginalValue("Name"))
    ' Only changed fields are serialised, one element each, holding the old value.
    Assert.Equal("<Name>Sprocket</Name>", w.SerializeOldChanges())

    w.Revert()
    Assert.Equal("Sprocket", w.Name)
    Assert.False(w.IsDirty)
  End Sub

  <Fact>
  Public Sub AChangedPasswordIsAuditedEncodedOnBothSides()
    Dim w As New cKeyedWidget()
    w.SuppressDirty = True
    w.Password = "secret"
    w.SuppressDirty = False
    w.Password = "hidden"
    ' The old value is written encoded like the new one, not as typed.
    Assert.Equal("<Password>c2VjcmV0</Password>", w.SerializeOldChanges())
    Assert.Equal("<Password>aGlkZGVu</Password>", w.SerializeNewChanges())
  End Sub

  <Fact>
  Public Sub ModifyStampsAreNotTrackedAsChanges()
    Dim w As cWidget = CleanWidget()
    ' Changing these two fields is expected to leave both DBFieldHasChanged and IsDirty False.
    w.ModifyByUserID = 4
    w.ModifyDate = New Date(2021, 5, 6)
    Assert.False(w.DBFieldHasChanged())
    Assert.False(w.IsDirty)
  End Sub

  <Fact>
  Public Sub ValidationRulesReportFailedFieldsAndHonourTheirGuards()
    Dim rules As New DataSet()
    Dim t As DataTable = rules.Tables.Add()
    t.Columns.Add("FieldName", GetType(String))
    t.Columns.Add("ValidationConditions", GetType(String))
    ' Each rule holds a level, a name, a message and a condition joined by ~|~, and {{Field}} in
    ' the condition refers to the widget's field.
    t.Rows.Add("Name", "Error~|~Required~|~Name is required~|~{{Name}} <> """"")
    ' The Amount rule puts {{Active}} ahead of its comparison; the second Validate, run with
    ' Active False, reports nothing, so this rule applies only while Active is true.
    t.Rows.Add("Amount", "Warning~|~Range~|~Amount over 100~|~{{Active}}|{{Amount}} <= 100")

    Dim w As cWidget = CleanWidget()
    w.Name = ""
    w.Active = True
    w.Amount = 150
    Dim result As cValidation = w.Validate(pDS:=rules)
    Assert.Equal("tblWidget", result.FieldTableName)
    Assert.Equal(2, result.Validations.Count)
    Assert.Equal(ValidationLevel.Error, result.Validations(0).ValidationLevel)
    ' Message returns the named rule's message with a new line appended.
    Assert.Equal("Name is required" & Environment.NewLine, result.Message("Required"))
    Assert.Equal("Amount", result.Validations(1).FieldName)

    w.Active = False
    w.Name = "Gear"
    Assert.Empty(w.Validate(pDS:=rules).Validations)
  End Sub

End Class
