Imports System.Text

''' <summary>
''' Stateless helper that formats an IShippable as a multi-line address; the private constructor
''' keeps it from being instantiated.
''' </summary>
Public NotInheritable Class AddressUtility

#Region " Fields "

#End Region

#Region " Constructors "

    Private Sub New()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Same as calling the overload with AddressType.Standard, so no phone or fax lines are
    ''' written.
    ''' </summary>
    Public Shared Function GenerateShippingAddress(ByVal target As IShippable) As String
        Return GenerateShippingAddress(target, AddressType.Standard)
    End Function

    ''' <summary>
    ''' Name, company, both address lines and country are skipped when empty. The city line is
    ''' always written as city, comma, space, state, two spaces, zip, so "Springfield", "IL" and
    ''' "62701" give "Springfield, IL  62701". Extended adds labelled phone and fax lines even when
    ''' those numbers are empty. Every line, including the last, ends with Environment.NewLine, and
    ''' target must not be Nothing.
    ''' </summary>
    Public Shared Function GenerateShippingAddress(ByVal target As IShippable, ByVal addressType As AddressType) As String
        Dim address As New StringBuilder()
        If Not String.IsNullOrEmpty(target.Name) Then
            address.AppendLine(target.Name)
        End If
        If Not String.IsNullOrEmpty(target.CompanyName) Then
            address.AppendLine(target.CompanyName)
        End If
        If Not String.IsNullOrEmpty(target.Address1) Then
            address.AppendLine(target.Address1)
        End If
        If Not String.IsNullOrEmpty(target.Address2) Then
            address.AppendLine(target.Address2)
        End If
        address.Append(target.City)
        address.Append(","c)
        address.Append(" "c)
        address.Append(target.State)
        address.Append(" "c, 2)
        address.Append(target.ZipCode)
        address.AppendLine()
        If Not String.IsNullOrEmpty(target.Country) Then
            address.AppendLine(target.Country)
        End If
        If addressType = AddressType.Extended Then
            address.Append(My.Resources.Resources.Phone)
            address.Append(":"c)
            address.Append(" "c)
            address.Append(target.PhoneNumber)
            address.AppendLine()
            address.Append(My.Resources.Resources.Fax)
            address.Append(":"c)
            address.Append(" "c)
            address.Append(target.FaxNumber)
            address.AppendLine()
        End If
        Return address.ToString()
    End Function

#End Region

#Region " Properties "

#End Region

End Class
