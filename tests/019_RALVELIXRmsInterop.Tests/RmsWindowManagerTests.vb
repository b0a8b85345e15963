Imports RALVELIX.RmsInterop

Public Class RmsWindowManagerTests

    <Fact>
    Public Sub ChildAndDialogAreOwnedByThePosWindow()
        ' The shown PosWindow becomes the owner of a child shown through the manager, and that
        ' child isn't made topmost.
        Using window As New StoreOperations.PosWindow(New QSRules.SessionClass())
            window.Show()
            Using child As New Form()
                RmsWindowManager.ShowStoreOperationsPosChild(child)
                Assert.Same(window, child.Owner)
                Assert.False(child.TopMost)
            End Using

            Using dialog As New Form()
                Dim ownerWhileShown As Form = Nothing
                ' The Shown handler records the owner while the dialog is up, then closes the
                ' dialog by setting DialogResult, so the call returns OK without user input.
                AddHandler dialog.Shown, Sub()
                                             ownerWhileShown = dialog.Owner
                                             dialog.DialogResult = DialogResult.OK
                                         End Sub
                Assert.Equal(DialogResult.OK, RmsWindowManager.ShowStoreOperationsPosChildDialog(dialog))
                Assert.Same(window, ownerWhileShown)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAPosWindowTheChildIsShownTopMost()
        ' With no PosWindow open, the child gets no owner and is made topmost instead.
        Using child As New Form()
            RmsWindowManager.ShowStoreOperationsPosChild(child)
            Assert.Null(child.Owner)
            Assert.True(child.TopMost)
        End Using
    End Sub

End Class
