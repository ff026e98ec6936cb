' Enumeration constants for tree and list view lookups, one member each, valued zero.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace ComctlLib

	Public Enum TreeRelationshipConstants
		tvwChild = 0
	End Enum

	Public Enum ListFindItemWhereConstants
		lvwText = 0
	End Enum
End Namespace
