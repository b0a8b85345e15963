' Adds the domain interfaces to the mapped Schedule entity. The interface exposes the child
' segments as an ICollection(Of IScheduleSegment) built lazily over the EntitySet.
' PrepareInstanceForUpdate shortens Description to its column size before a save.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports System.Collections.Generic
Imports System.ComponentModel

Partial Public Class Schedule
    Implements IEntity, ISchedule

    ''' <summary>
    ''' Cached interface view of Segments, created on first access and kept afterward.
    ''' </summary>
    Private __Segments As ICollection(Of IScheduleSegment)

    ''' <summary>
    ''' 50 matches the NVarChar(50) mapping of Description; a Nothing instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Schedule)
        If instance Is Nothing Then Exit Sub

        With instance
            .Description = .Description.Truncate(50)
        End With
    End Sub

#Region " IEntity Implementation "

    ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

#End Region

#Region " ISchedule Implementation "

    Private Property ISchedule_Description() As String Implements ISchedule.Description
        Get
            Return Description
        End Get
        Set(ByVal value As String)
            Description = value
        End Set
    End Property

    Private ReadOnly Property ISchedule_HQId() As Integer Implements ISchedule.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private Property ISchedule_Increment() As Integer Implements ISchedule.Increment
        Get
            Return Increment
        End Get
        Set(ByVal value As Integer)
            Increment = value
        End Set
    End Property

    Private ReadOnly Property ISchedule_Segments() As ICollection(Of IScheduleSegment) Implements ISchedule.Segments
        Get
            ' Caching is valid because the EntitySet instance is never replaced (the Segments
            ' setter uses Assign), so the wrapper always sits over the live set.
            If __Segments Is Nothing Then __Segments = New RALVELIX.Data.ListCastWrapper(Of ScheduleSegment, IScheduleSegment)(Me.Segments)
            Return __Segments
        End Get
    End Property

#End Region

#Region " Notification Events "

#Region " Private Fields "

    ''' <summary>
    ''' Shared empty-name args raised by SendPropertyChanging for every Schedule.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

#End Region

#End Region

End Class
