''' <summary>
''' SingleUser is the first member, so an unset UserScope value means SingleUser.
''' </summary>
Public Enum UserScope
    ''' <summary>
    ''' Save settings and open settings in single user store. Use this store
    ''' if you need to store settings for specific user.
    ''' </summary>
    SingleUser

    ''' <summary>
    ''' Save settings and open settings in common app data. Use this store
    ''' if you need to store settings for all users of a computer.
    ''' </summary>
    AllUsers
End Enum
