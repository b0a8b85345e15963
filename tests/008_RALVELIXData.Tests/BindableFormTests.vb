Imports System.ComponentModel

Public Class BindableFormTests

    <Fact>
    Public Sub FormBindsTheObjectShowsBrokenRulesAndSavesAClone()
        ' Id 1 goes through the Friend constructor, so the widget starts with an id, unlike the
        ' widgets built from name and quantity only.
        Dim widget As New Widget(1, "Bolt", 3)
        Using form As New WidgetForm(widget)
            ' Showing the form gives its controls a binding context, so the NameBox binding pushes
            ' the widget's Name into Text before it is read.
            form.Show()
            Assert.Equal("Bolt", form.NameBox.Text)

            ' The binding uses OnPropertyChanged, so each Text assignment writes straight into the
            ' widget and its rules run again; the rule text is then read through IDataErrorInfo on
            ' Source.Current.
            form.NameBox.Text = "Much too long"
            Assert.Equal("Much too long", widget.Name)
            Assert.Equal("Name can not be longer than 10 characters.", DirectCast(form.Source.Current, IDataErrorInfo)("Name"))
            form.NameBox.Text = "Nut"
            Assert.Equal(String.Empty, DirectCast(form.Source.Current, IDataErrorInfo).Error)

            ' Finish(True) is expected to hand OnSaveBusinessObject a copy rather than the bound
            ' widget, while the bound widget keeps the edit.
            form.Finish(True)
            Assert.Equal("Nut", form.Saved.Name)
            Assert.NotSame(widget, form.Saved)
            Assert.Equal("Nut", widget.Name)
        End Using
    End Sub

    <Fact>
    Public Sub CancelPutsTheBoundObjectBack()
        Dim widget As New Widget(1, "Bolt", 3)
        Using form As New WidgetForm(widget)
            form.Show()
            form.NameBox.Text = "Nut"
            ' Cancelling must restore Name and must not reach OnSaveBusinessObject, so Saved stays
            ' Nothing.
            form.Finish(False)
            Assert.Equal("Bolt", widget.Name)
            Assert.Null(form.Saved)
        End Using
    End Sub

    <Fact>
    Public Sub CancelPutsTheBoundObjectBackAfterTheBindingEndedItsEdit()
        Dim widget As New Widget(1, "Bolt", 3)
        Using form As New WidgetForm(widget)
            form.Show()
            form.NameBox.Text = "Nut"
            ' Ending the BindingSource edit first checks that cancel still rolls back an edit the
            ' binding has already committed.
            form.Source.EndEdit()
            form.Finish(False)
            Assert.Equal("Bolt", widget.Name)
        End Using
    End Sub

End Class
