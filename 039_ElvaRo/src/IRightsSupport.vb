''' <summary>
''' This interface is used to support rights access to win Forms and Events on winForms.
''' </summary>
Public Interface IRightsSupport
    ''' <summary>
    ''' Provides the right name that this winForm supports.
    ''' </summary>
    Function GetRightName() As String

    ''' <summary>
    ''' Provides the permission the user holds on the right of this winForm.
    ''' </summary>
    Function GetRightPermission() As FENRIZARight.PermissionEnum

    ''' <summary>
    ''' Provides the user read access to the given winform
    ''' </summary>
    ''' <returns>Return true if access to winForm is allowed. False if not</returns>
    Function CanAccess() As Boolean

    ''' <summary>
    ''' Provides the user update access to the given winform.
    ''' </summary>
    ''' <returns>Return true if user has update permission granted otherwise returns false.</returns>
    Function CanUpdate() As Boolean

    ''' <summary>
    ''' Provides the user add record permission.
    ''' </summary>
    ''' <returns>Return true if user can add record</returns>
    Function CanAdd() As Boolean

    ''' <summary>
    ''' Provides the user delete record permission.
    ''' </summary>
    ''' <returns>Return true if user can delete record</returns>
    Function CanDelete() As Boolean
End Interface
