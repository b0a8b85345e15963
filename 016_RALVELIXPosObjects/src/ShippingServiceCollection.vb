Imports RALVELIX.Data
Imports RALVELIX.Common

''' <summary>
''' I am a collection of shipping services associating a shipping carrier with its provided services.
''' </summary>    
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class ShippingServiceCollection
  Inherits BusinessObjectChildListBase(Of ShippingServiceCollection, ShippingCarrier, ShippingService)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of a shipping service collection; these are created through the hq object model.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal owner As ShippingCarrier)
    MyBase.New(owner)
  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' Code and name must both be non-empty, or an argument exception is thrown. Their lengths are
  ''' not checked here, so an overlong code or name is still added and then fails the service's
  ''' validation. The new service is returned so the caller can go on to fill in its charge pairs.
  ''' </summary>
  Public Overloads Function Add(ByVal code As String, ByVal name As String) As ShippingService
    If (String.IsNullOrEmpty(code)) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("code")
    If (String.IsNullOrEmpty(name)) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("name")
    Dim itemToAdd As New ShippingService(Me.Owner.Id)
    itemToAdd.Code = code
    itemToAdd.Name = name
    MyBase.Add(itemToAdd)
    Return itemToAdd
  End Function

#End Region

#Region " Collection Overrides "

  ''' <summary>
  ''' Services added through data binding get the owning carrier's id.
  ''' </summary>
  Protected Overrides Function AddNewCore() As Object
    Dim itemToAdd As New ShippingService(Me.Owner.Id)
    MyBase.Add(itemToAdd)
    Return itemToAdd
  End Function

#End Region

End Class
