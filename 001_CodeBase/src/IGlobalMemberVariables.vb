''' <summary>
''' Declares no members; implementers such as GlobalMemVar_c need no code.
''' </summary>
Public Interface IGlobalMemberVariables

End Interface
