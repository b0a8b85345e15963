Imports RALVELIX.HookManager
Imports Xunit

''' <summary>
''' All registry tests sit in one class so that xunit runs them one after another.
''' </summary>
Public Class RmsHookManagerTests

    ''' <summary>
    ''' The command whose slot the tests follow; the full-slots test also checks that it never gets
    ''' written.
    ''' </summary>
    Private Const Command As String = "RALVELIX.Example.Hook"

    <Fact>
    Public Sub InsertHookFillsFirstFreeSlotOnceAndClearHookByCommandEmptiesIt()
        ' Gives the test empty slots and puts the registry back when the block ends, even if an
        ' assertion fails.
        Using New HookSlots()
            ' StartPos takes the first free slot "001", which is why the AddItem hook is expected
            ' in "002".
            RmsHookManager.InsertHook(HookType.StartPos, "Other.Hook", ParameterType.NoParameter)
            RmsHookManager.InsertHook(HookType.AddItem, Command, ParameterType.SessionObject, "Caption", "Description")
            ' The same command again is left alone.
            RmsHookManager.InsertHook(HookType.AddItem, Command, ParameterType.SessionObject)

            ' A new manager reads the registry, so these assertions check what InsertHook wrote,
            ' not in-memory state.
            Dim manager As New RmsHookManager()
            Assert.Equal(Command, manager.Hooks("002").Command)
            Assert.Equal(HookType.AddItem, manager.Hooks("002").HookType)
            Assert.Equal(ParameterType.SessionObject, manager.Hooks("002").ParameterType)
            Assert.Equal("Caption", manager.Hooks("002").Caption)
            Assert.False(manager.Hooks("003").InUse)
            ' The slot stores the hook type as the string "4" for AddItem.
            Assert.Equal("4", HookSlots.ReadSlot("002", "HookType"))
            ' Count under the Hooks key is 2, so the repeated insert of the same command added no
            ' slot.
            Assert.Equal(2, CInt(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(HookSlots.HooksKeyPath).GetValue("Count")))

            ' Clearing the first slot packs the second one into it.
            RmsHookManager.ClearHookByCommand("Other.Hook")
            ' Read again after ClearHookByCommand: the AddItem hook now sits in "001" and "002" is
            ' free.
            manager = New RmsHookManager()
            Assert.Equal(Command, manager.Hooks("001").Command)
            Assert.False(manager.Hooks("002").InUse)
        End Using
    End Sub

    <Fact>
    Public Sub MoveCopyAndConsolidateAreSavedAndReadBack()
        Using New HookSlots()
            Dim manager As New RmsHookManager()
            With manager.Hooks("005")
                .Command = "A.Hook"
                .HookType = HookType.TenderEnd
            End With
            ' Copying before moving leaves the hook in "007" and "009" and empties "005".
            manager.CopyHook("005", "007")
            manager.MoveHook("005", "009")
            Assert.False(manager.Hooks("005").InUse)
            ' Per the assertion below, "007" becomes "006" and "009" becomes "008": one pass
            ' shifts each used hook back by one slot rather than packing them into "001" and
            ' "002".
            manager.ConsolidateHooks()
            manager.SaveHooks()

            Dim reread As New RmsHookManager()
            Dim used As List(Of Hook) = reread.Hooks.Where(Function(h) h.InUse).ToList()
            Assert.Equal(2, used.Count)
            Assert.All(used, Sub(h) Assert.Equal("A.Hook", h.Command))
            Assert.All(used, Sub(h) Assert.Equal(HookType.TenderEnd, h.HookType))
            ' One consolidation pass moves each used hook back by one slot.
            Assert.Equal({"006", "008"}, used.Select(Function(h) h.HookNumber).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub BadArgumentsAreRefusedWithTheirMessages()
        ' Runs outside HookSlots, so the manager reads whatever slots the registry holds; every
        ' call below is expected to throw.
        Dim manager As New RmsHookManager()
        Assert.Equal("command", Assert.Throws(Of ArgumentException)(Sub() RmsHookManager.InsertHook(HookType.AddItem, "", ParameterType.Default)).ParamName)
        Assert.StartsWith("The source hook number must be three digits long.", Assert.Throws(Of ArgumentException)(Sub() manager.MoveHook("1", "002")).Message)
        Assert.StartsWith("The destination hook number cannot be empty.", Assert.Throws(Of ArgumentException)(Sub() manager.CopyHook("001", "")).Message)
        ' "999" passes the three-digit check but is not a slot, so the lookup throws
        ' KeyNotFoundException rather than ArgumentException.
        Assert.Equal("There is no hook number 999.", Assert.Throws(Of KeyNotFoundException)(Sub() manager.MoveHook("001", "999")).Message)
    End Sub

    <Fact>
    Public Sub InsertHookWithNoFreeSlotThrowsAndLeavesTheRegistry()
        Using New HookSlots()
            Dim manager As New RmsHookManager()
            ' Fills every slot, so InsertHook below has no free slot left.
            For Each slot As Hook In manager.Hooks
                slot.Command = "Hook" & slot.HookNumber
            Next
            manager.SaveHooks()

            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() RmsHookManager.InsertHook(HookType.AddItem, Command, ParameterType.Default))
            Assert.Equal("There is no free hook slot left for the command.", ex.Message)
            ' A fresh manager confirms that the failed insert wrote nothing.
            Assert.DoesNotContain(New RmsHookManager().Hooks, Function(h) h.Command = Command)
        End Using
    End Sub

End Class
