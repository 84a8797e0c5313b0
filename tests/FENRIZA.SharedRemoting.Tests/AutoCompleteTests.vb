Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting

Public Class AutoCompleteTests

  <Fact>
  Public Sub ListsAreKeptPerFieldAndFilter()
    Using helper As New FENRIZAAutoCompleteHelper()
      Dim texas As New FENRIZAFilterValue With {.Field = "State", .Value = "TX"}
      Dim cities As New AutoCompleteStringCollection()
      cities.AddRange({"Austin", "Dallas"})
      helper.addByFieldFilter(cities, "City", texas)

      ' The key joins the field, the filter field and the filter value with "|"; when the filter
      ' value is empty, the key is the field alone.
      Assert.Equal("City|State|TX", helper.GetKeyFromFieldAndFilter("City", texas))
      Assert.Equal("City", helper.GetKeyFromFieldAndFilter("City", New FENRIZAFilterValue With {.Field = "State", .Value = ""}))
      ' A new filter carrying the same values still finds the list, so lookups go by key and not
      ' by filter instance.
      Assert.True(helper.ContainsByFieldAndfilter("City", New FENRIZAFilterValue With {.Field = "State", .Value = "TX"}))
      ' With no filter nothing is found, because the list was stored only under City|State|TX.
      Assert.False(helper.ContainsByFieldAndfilter("City", Nothing))
      Assert.Same(cities, helper.GetByFieldAndFilter("City", texas))
      Assert.Equal("State Equals TX", texas.ToString())
    End Using
  End Sub

End Class
