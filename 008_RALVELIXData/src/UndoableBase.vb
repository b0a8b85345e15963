' Gives derived objects nested, multi-level undo by taking snapshots of their own fields.
' CopyState walks each class from the runtime type up to, but not including, UndoableBase. It
' serializes the plain field values into a byte array and pushes that array on a stack, while
' fields holding IUndoableObject children are told to take their own snapshot. UndoChanges pops
' the newest snapshot and writes its values back, and AcceptChanges pops it and keeps the current
' values. The stack depth is the edit level, so each CopyState must later be matched by one
' UndoChanges or AcceptChanges, with children driven by the parent's level to keep both in step.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports RALVELIX.Common

''' <summary>
''' Represents the parent business class for child objects.
''' </summary>
<Serializable()> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public MustInherit Class UndoableBase
    Inherits BindableBase
    Implements IUndoableObject


#Region "Data Members"

    ''' <summary>
    ''' One serialized snapshot per edit level; marked NotUndoable so it is never captured into its
    ''' own snapshots.
    ''' </summary>
    <NotUndoable()> Private m_StateStack As New Stack(Of Byte())
#End Region

#Region "Methods"

    ''' <summary>
    ''' Accepts the changes made since the last copy of the state.
    ''' </summary>
    ''' <param name="parentEditLevel">The edit level of the parent.</param>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Friend Sub AcceptChanges(ByVal parentEditLevel As Integer) Implements IUndoableObject.AcceptChanges
        Dim message As String
        Dim currentType As Type
        Dim field As FieldInfo
        Dim fields As FieldInfo()
        Dim value As Object
        ' This object must stand at least one level above the level passed. A parent that has just
        ' popped to level 1 requires this object to be at level 2 or more; at level 1, 0 < 1
        ' throws.
        If Me.EditLevel - 1 < parentEditLevel Then
            message = String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "AcceptChanges")
            Throw New UndoException(message)
        End If
        If Me.EditLevel > 0 Then
            ' The snapshot is discarded without being read, so the current field values become the
            ' accepted state.
            Me.m_StateStack.Pop()
            currentType = Me.GetType()
            Do
                fields = currentType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                For Each field In fields
                    If field.DeclaringType Is currentType AndAlso IsUndoableField(field) AndAlso GetType(IUndoableObject).IsAssignableFrom(field.FieldType) Then
                        value = field.GetValue(Me)
                        If value IsNot Nothing Then
                            ' Children pushed alongside this object, so after this object's pop
                            ' they stand one level above the value passed here, as the check above
                            ' requires.
                            DirectCast(value, IUndoableObject).AcceptChanges(Me.EditLevel)
                        End If
                    End If
                Next field
                currentType = currentType.BaseType
            Loop While currentType IsNot GetType(UndoableBase)
        End If
        Me.AcceptChangesComplete()
    End Sub

    ''' <summary>
    ''' Invoked after the changes have been accepted.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Sub AcceptChangesComplete()
    End Sub

    ''' <summary>
    ''' Copies the current state of the object onto the state stack.
    ''' </summary>
    ''' <param name="parentEditLevel">The edit level of the parent.</param>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Friend Sub CopyState(ByVal parentEditLevel As Integer) Implements IUndoableObject.CopyState
        Dim currentType As Type = Me.GetType()
        Dim fields As FieldInfo()
        Dim state As New HybridDictionary()
        Dim value As Object
        Dim message As String
        Dim field As FieldInfo
        Dim formatter As IFormatter
        ' A child may not move past its parent. The parent passes its own level plus one, so with
        ' a parent at 1 passing 2, a child at 1 moves to 2, while a child already at 2 would reach
        ' 3 and throws.
        If Me.EditLevel + 1 > parentEditLevel Then
            message = String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "CopyState")
            Throw New UndoException(message)
        End If
        Do
            fields = currentType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            For Each field In fields
                ' Only fields declared by the class at hand are taken in each pass, so each
                ' inherited field is visited once, by the class that declares it.
                If field.DeclaringType Is currentType AndAlso IsUndoableField(field) Then
                    value = field.GetValue(Me)
                    If GetType(IUndoableObject).IsAssignableFrom(field.FieldType) Then
                        If value Is Nothing Then
                            ' A null child is recorded as a present key; UndoChanges uses that key
                            ' to reset the field to Nothing, dropping any child assigned after the
                            ' snapshot.
                            state.Add(ExtractFieldName(field), Nothing)
                        Else
                            ' A non-null child is not stored here; it pushes its own snapshot and
                            ' later undoes or accepts it when this object does.
                            DirectCast(value, IUndoableObject).CopyState(Me.EditLevel + 1)
                        End If
                    Else
                        state.Add(ExtractFieldName(field), value)
                    End If
                End If
            Next field
            currentType = currentType.BaseType
        Loop While currentType IsNot GetType(UndoableBase)
        Using buffer As New MemoryStream()
            ' Every stored value is serialized, so each undoable plain field must hold a
            ' serializable value, or Serialize throws before anything is pushed.
            formatter = New BinaryFormatter()
            formatter.Serialize(buffer, state)
            Me.m_StateStack.Push(buffer.ToArray())
        End Using
        Me.CopyStateComplete()
    End Sub

    ''' <summary>
    ''' Invoked after the state has been copied.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Sub CopyStateComplete()
    End Sub

    ''' <summary>
    ''' Gets the name under which a field is stored in the state.
    ''' </summary>
    ''' <param name="field">The field.</param>
    Private Shared Function ExtractFieldName(ByVal field As FieldInfo) As String
        ' Prefixing the declaring class keeps same-named private fields of different classes
        ' apart: a field m_Total declared in Order is stored as Order!m_Total.
        Return field.DeclaringType.Name & "!" & field.Name
    End Function

    ''' <summary>
    ''' Determines whether the field takes part in undo operations.
    ''' </summary>
    ''' <param name="field">The field.</param>
    Private Shared Function IsUndoableField(ByVal field As FieldInfo) As Boolean
        Return Not Attribute.IsDefined(field, GetType(NotUndoableAttribute))
    End Function

    ''' <summary>
    ''' Restores the state of the object from the state stack.
    ''' </summary>
    ''' <param name="parentEditLevel">The edit level of the parent.</param>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Friend Sub UndoChanges(ByVal parentEditLevel As Integer) Implements IUndoableObject.UndoChanges
        ' At level 0 there is nothing to restore, and only the completion hook runs.
        If Me.EditLevel > 0 Then
            Dim currentType As Type
            Dim field As FieldInfo
            Dim fields As FieldInfo()
            Dim state As HybridDictionary
            Dim message As String
            Dim formatter As IFormatter
            Dim value As Object
            If Me.EditLevel - 1 < parentEditLevel Then
                message = String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "UndoChanges")
                Throw New UndoException(message)
            End If
            ' The newest snapshot is removed here, lowering EditLevel before the children are
            ' called with it below.
            Using buffer As New MemoryStream(Me.m_StateStack.Pop())
                buffer.Position = 0
                formatter = New BinaryFormatter()
                state = DirectCast(formatter.Deserialize(buffer), HybridDictionary)
            End Using
            currentType = Me.GetType()
            Do
                fields = currentType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                For Each field In fields
                    If field.DeclaringType Is currentType AndAlso IsUndoableField(field) Then
                        value = field.GetValue(Me)
                        If GetType(IUndoableObject).IsAssignableFrom(field.FieldType) Then
                            If state.Contains(ExtractFieldName(field)) Then
                                field.SetValue(Me, Nothing)
                            ElseIf value IsNot Nothing Then
                                DirectCast(value, IUndoableObject).UndoChanges(Me.EditLevel)
                            End If
                        Else
                            ' Plain fields are overwritten with the snapshot value; a key absent
                            ' from the state yields Nothing from the HybridDictionary.
                            field.SetValue(Me, state(ExtractFieldName(field)))
                        End If
                    End If
                Next field
                currentType = currentType.BaseType
            Loop While currentType IsNot GetType(UndoableBase)
        End If
        Me.UndoChangesComplete()
    End Sub

    ''' <summary>
    ''' Invoked after the changes have been undone.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Sub UndoChangesComplete()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the current edit level of the object.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Friend Overridable ReadOnly Property EditLevel() As Integer
        Get
            ' The edit level is the number of pending snapshots; in this class it rises only in
            ' CopyState and falls only in UndoChanges and AcceptChanges.
            Return Me.m_StateStack.Count
        End Get
    End Property

#End Region

End Class
