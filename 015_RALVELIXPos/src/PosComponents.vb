#Region " Imports "

Imports RALVELIX.Pos.Entities
Imports System.Security.Principal

#End Region

''' <summary>
''' POS Application User Rights
''' </summary>
<Flags()> _
Public Enum HqUserRights
    ''' <summary>
    ''' Each value is a distinct power of two, so rights combine with Or and are tested with And;
    ''' for example, ApproveWorksheets Or DeleteWorksheets gives 9, and None (0) means no rights.
    ''' </summary>
    None = 0
    ApproveWorksheets = 1
    AcknowlegeWorksheets = 2
    CreateOrEditWorksheets = 4
    DeleteWorksheets = 8
    ToggleMaintenance = 16
    CreateSqlWorksheets = 32
    AdministratorPrivleges = 64
    DeleteEventLogEntries = 128
End Enum

Namespace Entities
    ''' <summary>
    ''' Interface for an HQUser
    ''' </summary>
    Public Interface IHQUser
        Inherits IEntity, IIdentity, IPrincipal

        Property Account() As String
        Property EmailAddress() As String
        Property Password() As String
        Property SecurityLevel() As Integer
        Property Username() As String
        ''' <summary>
        ''' Holds a bitwise combination of HqUserRights flags rather than a single right.
        ''' </summary>
        Property UserPrvileges() As HqUserRights
    End Interface
End Namespace
