Imports RALVELIX.Data
Imports RALVELIX.Common
Imports System.Security

''' <summary>
''' I am a serial number entry collection.
''' </summary>    
''' <UnitTestCoveragePercent>90</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()>
Public Class SerialEntryCollection
  Inherits BusinessObjectChildListBase(Of SerialEntryCollection, Item, SerialEntry)

#Region " Constructors "

  <NotUndoable()> _
  Private m_StoreID As Integer

  ''' <summary>
  ''' <para>Users cannot create instances of a serial entry collection; these are created through the hq object model.</para>
  ''' <para>This collection is an embedded collection of items.</para>
  ''' </summary>
  Protected Friend Sub New(ByVal owner As Item, ByVal storeId As Integer)
    ' The store id is kept here so every entry created by Add belongs to the same store as the
    ' collection.
    MyBase.New(owner)
    m_StoreID = storeId
  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' The shorter overloads fill the missing serial numbers with empty strings and default the
  ''' status to Available.
  ''' </summary>
  Public Overloads Sub Add(ByVal serialNumber1 As String)
    Me.Add(serialNumber1, String.Empty)
  End Sub

  Public Overloads Sub Add(ByVal serialNumber1 As String, ByVal serialNumber2 As String)
    Me.Add(serialNumber1, serialNumber2, String.Empty)
  End Sub

  Public Overloads Sub Add(ByVal serialNumber1 As String, ByVal serialNumber2 As String, ByVal serialNumber3 As String)
    Me.Add(serialNumber1, serialNumber2, serialNumber3, SerialNumberStatus.Available)
  End Sub

  Public Overloads Sub Add(ByVal serialNumber1 As String, ByVal serialNumber2 As String, ByVal serialNumber3 As String, ByVal status As SerialNumberStatus)
    ' Only the first serial number is required; an empty or Nothing value throws. The other two
    ' are turned from Nothing into empty strings.
    If (String.IsNullOrEmpty(serialNumber1)) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("serialNumber1")
    If (serialNumber2 Is Nothing) Then serialNumber2 = String.Empty
    If (serialNumber3 Is Nothing) Then serialNumber3 = String.Empty
    ' The owner's ID is passed as the item id, and the store id comes from this collection.
    Dim itemToAdd As New SerialEntry(Me.Owner.ID, Me.StoreId)
    itemToAdd.SerialNumber1 = serialNumber1
    itemToAdd.SerialNumber2 = serialNumber2
    itemToAdd.SerialNumber3 = serialNumber3
    itemToAdd.Status = status
    MyBase.Add(itemToAdd)
  End Sub

  ''' <summary>
  ''' Returns true if the specified serial number already exists in the collection; false otherwise.
  ''' </summary>
  Public Function SerialNumber1Exists(ByVal serialNumber As String) As Boolean
    ' Returns false for an empty or Nothing value instead of throwing. Matching ignores case
    ' under the current culture, so "ab12" matches "AB12".
    If (String.IsNullOrEmpty(serialNumber)) Then Return False
    For Each entry As SerialEntry In Me
      If (String.Equals(entry.SerialNumber1, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
    Next

    Return False
  End Function

  ''' <summary>
  ''' Returns true if the specified serial number already exists in the collection; false otherwise.
  ''' </summary>
  Public Function SerialNumber2Exists(ByVal serialNumber As String) As Boolean
    ' Same rules as SerialNumber1Exists, applied to the second serial number.
    If (String.IsNullOrEmpty(serialNumber)) Then Return False
    For Each entry As SerialEntry In Me
      If (String.Equals(entry.SerialNumber2, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
    Next

    Return False
  End Function

  ''' <summary>
  ''' Returns true if the specified serial number already exists in the collection; false otherwise.
  ''' </summary>
  Public Function SerialNumber3Exists(ByVal serialNumber As String) As Boolean
    ' Same rules as SerialNumber1Exists, applied to the third serial number.
    If (String.IsNullOrEmpty(serialNumber)) Then Return False
    For Each entry As SerialEntry In Me
      If (String.Equals(entry.SerialNumber3, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
    Next

    Return False
  End Function

  ''' <summary>
  ''' Returns true if the specified serial number (serialNumber1, serialNumber2, or serialNumber3 on any SerialEntry object) already exists in the collection; false otherwise.
  ''' </summary>
  Public Function SerialNumberExists(ByVal serialNumber As String) As Boolean
    ' Unlike the single-field checks, an empty or Nothing value throws here. Since the input
    ' cannot be empty, unused empty fields never match. Each entry is compared on all three
    ' fields, so a value stored as one entry's third serial number is still found.
    If (String.IsNullOrEmpty(serialNumber)) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("serialNumber")
    For Each entry As SerialEntry In Me
      If (String.Equals(entry.SerialNumber1, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
      If (String.Equals(entry.SerialNumber2, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
      If (String.Equals(entry.SerialNumber3, serialNumber, StringComparison.CurrentCultureIgnoreCase) = True) Then Return True
    Next

    Return False
  End Function

#End Region

#Region " Properties "

  ''' <summary>
  ''' Only the owning Serial Number Entry object is allowed to access this property.
  ''' </summary>
  Protected ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

#End Region

End Class
