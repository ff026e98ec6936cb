Option Strict Off
Option Explicit On

''' <summary>
''' Result codes of the scenario manager's add and read routines. ERROR_NONE (0) is success; any
''' other value is a failure the caller reports.
''' </summary>
Module DRIVERS

    Public Const ERROR_NONE As Integer = 0
    Public Const ERROR_DUPE_NAME As Integer = 1
    Public Const ERROR_CANCELLED_OPENING_IMPORT As Integer = 2
    Public Const ERROR_MISSING_HEADING As Integer = 3

End Module
