''' <summary>
''' Role values that UserRule.IsInRole compares one at a time.
''' </summary>
Public Enum UserRoleEnum
    editUser = 1
    viewUser = 2
    viewReportUser = 4
End Enum
