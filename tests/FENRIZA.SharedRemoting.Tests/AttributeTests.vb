Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

Public Class AttributeTests

  <Fact>
  Public Sub PositionalSettingsAreReadByTheirKind()
    ' Reads FENRIZATableInfo through reflection, with inherited attributes included, and takes the
    ' first one found; the two widget types set it differently, and each assertion pins down one
    ' setting.
    Dim a = DirectCast(GetType(OddWidgetA).GetCustomAttributes(GetType(FENRIZATableInfo), True)(0), FENRIZATableInfo)
    Assert.True(a.ExcludeAudit)
    Assert.True(a.HasGlobalPointer)
    Dim b = DirectCast(GetType(OddWidgetB).GetCustomAttributes(GetType(FENRIZATableInfo), True)(0), FENRIZATableInfo)
    Assert.Equal("cOddWidget", b.SingleClassName)
    Assert.Equal("cOddWidgets", b.CollectionClassName)
    Assert.True(b.IsAdminClass)

    ' Property attributes are read through TypeDescriptor, whose attribute collection for a
    ' property can be indexed by attribute type.
    Dim props = TypeDescriptor.GetProperties(GetType(OddWidgetA))
    Dim id = DirectCast(props("OddWidgetID").Attributes(GetType(DBColumn)), DBColumn)
    Assert.True(id.PrimaryKey)
    ' MaxLength and NativeType come back exactly as the attribute stores them, here 4 and int for
    ' the key column.
    Assert.Equal(4, id.MaxLength)
    Assert.Equal("int", id.NativeType)
    Assert.Equal("OddWidgetID", id.ColumnName)
    Dim slot = DirectCast(props("SlotTime").Attributes(GetType(DBColumn)), DBColumn)
    Assert.False(slot.PrimaryKey)
    Assert.Equal("Slot time", slot.Description)
    ' DefaultValue keeps its text as given, with the parentheses and quotes included.
    Assert.Equal("(' ')", slot.DefaultValue)
    Assert.Equal("nchar", slot.NativeType)
    ' A property without the attribute gives Nothing, which is how the mapping tells columns and links apart.
    Assert.Null(props("SlotTime").Attributes(GetType(ForeignKeyTable)))
  End Sub

End Class
