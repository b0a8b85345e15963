Imports System.ComponentModel
Imports RALVELIX.Data

Public Class BusinessObjectTests

    <Fact>
    Public Sub EditIsUndoneOrKeptAndBrokenRulesBlockTheSave()
        ' A widget built from name and quantity starts new and not dirty; IsDirty is only
        ' reachable through the interface.
        Dim widget As New Widget("Bolt", 3)
        Dim editable As IEditableBusinessObject = widget
        Assert.True(widget.IsNew)
        Assert.False(editable.IsDirty)

        ' CancelEdit must undo every property set since BeginEdit, not only the last one.
        widget.BeginEdit()
        widget.Name = "Nut"
        widget.Quantity = 5
        Assert.True(editable.IsDirty)
        widget.CancelEdit()
        Assert.Equal("Bolt", widget.Name)
        Assert.Equal(3, widget.Quantity)

        ' ApplyEdit keeps the change, and a valid applied widget is savable.
        widget.BeginEdit()
        widget.Name = "Washer"
        widget.ApplyEdit()
        Assert.Equal("Washer", widget.Name)
        Assert.True(widget.IsValid)
        Assert.True(widget.IsSavable)

        ' Outside BeginEdit each set still runs the rules: 13 characters break the 10-character
        ' limit and -1 is below 0, so exactly one rule breaks on each of the two properties.
        widget.Name = "Much too long"
        widget.Quantity = -1
        Assert.False(widget.IsValid)
        Assert.False(widget.IsSavable)
        Assert.Equal({"Name", "Quantity"}, widget.BrokenRulesCollection.Select(Function(rule) rule.Property).OrderBy(Function(name) name).ToArray())
        Assert.Equal("Name can not be longer than 10 characters.", DirectCast(widget, IDataErrorInfo)("Name"))

        ' Quantity 0 equals the MinValue limit, which must not break.
        widget.Name = "Short"
        widget.Quantity = 0
        Assert.True(widget.IsSavable)
    End Sub

    <Fact>
    Public Sub UndoRestoresBrokenRulesAndRulesStillRunAfterUndoAndClone()
        Dim widget As New Widget("Bolt", 3)
        widget.BeginEdit()
        ' An empty Name breaks only the required rule, since it is not longer than 10 characters.
        widget.Name = String.Empty
        Assert.Equal("Name is required.", widget.BrokenRulesCollection.Single().Description)
        ' Undo has to bring back the broken-rule list as it stood at BeginEdit, not only the field
        ' values.
        widget.CancelEdit()
        Assert.True(widget.IsValid)

        widget.Name = "Much too long"
        Assert.False(widget.IsValid)

        ' The clone checks its own rules: fixing the copy must leave the original's broken rule in
        ' place.
        Dim copy As Widget = widget.Clone()
        Assert.Equal("Much too long", copy.Name)
        Assert.False(copy.IsValid)
        copy.Name = "Ok"
        Assert.True(copy.IsValid)
        Assert.False(widget.IsValid)
    End Sub

    <Fact>
    Public Sub RequiredRuleOnlyBreaksOnEmptyAndMinValueOnlyBelowLimit()
        Dim widget As New Widget("Bolt", 3)
        ' Nothing breaks the required rule, while a single space passes it.
        widget.Name = Nothing
        Assert.Equal("Name", widget.BrokenRulesCollection.Single().Property)
        widget.Name = " "
        widget.Quantity = 0
        Assert.True(widget.IsValid)
        widget.Quantity = -1
        Assert.Equal("Quantity can not be less than 0.", widget.BrokenRulesCollection.Single().Description)
    End Sub

    <Fact>
    Public Sub ARootObjectIsDeletedThroughDeleteButNotDeleteChild()
        Dim widget As New Widget("Bolt", 3)
        Dim editable As IEditableBusinessObject = widget
        ' For an object outside any list DeleteChild is refused; Delete marks it deleted and
        ' leaves IsNew true.
        Assert.Throws(Of NotSupportedException)(Sub() editable.DeleteChild())
        widget.Delete()
        Assert.True(widget.IsDeleted)
        Assert.True(widget.IsNew)
    End Sub

End Class
