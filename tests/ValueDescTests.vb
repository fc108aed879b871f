''' <summary>
''' Checks that a combo box shows a ValueDesc by its description, while the selected item keeps its
''' value, whether number or text.
''' </summary>
Public Class ValueDescTests

    <Fact>
    Public Sub ListShowsDescriptionAndGivesValue()
        Dim combo As New ComboBox()
        combo.Items.AddRange({New ValueDesc(1, "서울"), New ValueDesc("B", "부산")})
        combo.SelectedIndex = 1
        Assert.Equal("부산", combo.GetItemText(combo.SelectedItem))
        Assert.Equal("B", CType(combo.SelectedItem, ValueDesc).Value)
    End Sub

End Class
