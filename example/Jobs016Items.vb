Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Processes

Partial Public Class Jobs

    ''' <summary>Items listed 500 at a time, found, added, edited, copied and deleted.</summary>
    Public Shared Sub Job_PosObjectsItemLookup()
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.EnableFind Or LookupProcessModes.EnableCopy)
            MessageBox.Show(If(process.SelectedObject Is Nothing, "Nothing selected", process.SelectedObject.ItemLookupCode), "Result")
        End Using
    End Sub

    ''' <summary>The first stored item (a new one when there is none) edited in ItemPropertiesForm.</summary>
    Public Shared Sub Job_PosObjectsItemProperties()
        Dim item As Item
        Using items As New ItemDataLayer(ConnectionManager.PrimaryConnection)
            item = If(items.ListBusinessObjects(True).FirstOrDefault(), New Item)
        End Using
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            MessageBox.Show(process.EditItem(item).ToString(), "Result")
        End Using
    End Sub

End Class
