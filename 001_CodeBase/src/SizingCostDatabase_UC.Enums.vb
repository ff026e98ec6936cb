Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class SizingCostDatabase_UC
	Inherits System.Windows.Forms.UserControl
	
	''DESCRIPTION: This form contains UI to allow viewing, adding, deleting, and working with entries in the CDB and EDB (Cost and Efficiency DBs)
	
	'enumerate different objects in the database
	Private Enum dbObjectTypeEnum
		''' <summary>
		''' The pipe, pump, valve and junction order here matches optbuttonIconsEnum values 0 to 3,
		''' so keep both in step if one is converted to the other by value.
		''' </summary>
		dbPipes = 0
		dbPumps = 1
		dbCVs = 2
		dbJcts = 3
	End Enum
	
	'Define a type of optButtonIcons
	Private Enum optbuttonIconsEnum
		''' <summary>
		''' At -1 this value lies outside the 0 to 3 range, so it never collides with an object
		''' kind.
		''' </summary>
		optbuttonNothing = -1
		optbuttonPipeParameters = 0
		optbuttonPumpParameters = 1
		optbuttonControlValveParameters = 2
		optbuttonGeneralJctParameters = 3
	End Enum
	
	'enumerate the header rows of the assign grid
	Private Enum dbGRDAssignRowEnum
		rowHeaderTitles = 0
		rowHeaderDatabaseSelections = 1
	End Enum
	
	'enumerate the column of the assign general grid
	Private Enum dbGRDAssignGeneralColEnum
		''' <summary>
		''' Column indices are zero-based. All four assign grids put the database columns at 2 and 3
		''' and differ only in columns 0 and 1.
		''' </summary>
		colWkspNumber = 0
		colName = 1
		colAllCDBs = 2
		colSelectedCDBs = 3
	End Enum
	
	'enumerate the column of the assign pipe grid
	Private Enum dbGRDAssignPipeColEnum
		colGroupName = 0
		colName = 1
		colAllCDBs = 2
		colSelectedCDBs = 3
	End Enum
	
	'enumerate the column of the assign pump grid
	Private Enum dbGRDAssignPumpColEnum
		colWkspNumber = 0
		colName = 1
		colAllCDBs = 2
		colSelectedCDBs = 3
	End Enum
	
	'enumerate the column of the assign valve grid
	Private Enum dbGRDAssignValveColEnum
		colWkspNumber = 0
		colName = 1
		colAllCDBs = 2
		colSelectedCDBs = 3
	End Enum
	
	'enumerate the column of the assign jct grid
	Private Enum dbGRDAssignJctColEnum
		colWkspNumber = 0
		colJctType = 1
		colAllCDBs = 2
		colSelectedCDBs = 3
	End Enum
	
	'enumerate the header rows of the modify grid
	Private Enum dbGRDModifyRowEnum
		rowHeader1 = 0
		rowHeader2 = 1
		rowUnits = 2
	End Enum
	
	'enumerate the column of the modify general grid
	Private Enum dbGRDModifyGeneralColEnum
		colWkspNumber = 0
		colMultMaterial = 1
		colMultInstallation = 2
		colMultMaintenance = 3
		colMultLosses_Operation = 4
		colDurFull = 5
		colDurPartial = 6
		colDurStart = 7
		colDurEnd = 8
		''' <summary>
		''' These four values continue the numbering after colDurEnd = 8, so inserting a column
		''' earlier shifts them too.
		''' </summary>
		colMultipliersStartCol = 9
		colMultipliersEndCol = 10
		colDurationStartCol = 11
		colDurationEndCol = 12
	End Enum
	
	'enumerate the column of the modify pipe grid
	Private Enum dbGRDModifyPipeColEnum
		colGroupName = 0
		''' <summary>
		''' The pipe grid has apply-all columns at 1 and 6, so its indices do not line up with the
		''' pump, valve or junction grids.
		''' </summary>
		colApplyAllMultipliers = 1
		colMultMaterial = 2
		colMultInstallation = 3
		colMultMaintenance = 4
		colMultLosses = 5
		colApplyAllDuration = 6
		colDurFull = 7
		colDurPartial = 8
		colDurStart = 9
		colDurEnd = 10
	End Enum
	
	'enumerate the column of the modify pump grid
	Private Enum dbGRDModifyPumpColEnum
		colWkspNumber = 0
		colName = 1
		colMultMaterial = 2
		colMultInstallation = 3
		colMultMaintenance = 4
		colMultOperation = 5
		colDurFull = 6
		colDurPartial = 7
		colDurStart = 8
		colDurEnd = 9
	End Enum
	
	'enumerate the column of the modify valve grid
	Private Enum dbGRDModifyValveColEnum
		colWkspNumber = 0
		colName = 1
		''' <summary>
		''' Valve and junction grids have only three multipliers, so their durations start at column
		''' 5 rather than 6 as in the pump grid.
		''' </summary>
		colMultMaterial = 2
		colMultInstallation = 3
		colMultMaintenance = 4
		colDurFull = 5
		colDurPartial = 6
		colDurStart = 7
		colDurEnd = 8
	End Enum
	
	'enumerate the column of the modify jct grid
	Private Enum dbGRDModifyJctColEnum
		colWkspNumber = 0
		colJctType = 1
		colMultMaterial = 2
		colMultInstallation = 3
		colMultMaintenance = 4
		colDurFull = 5
		colDurPartial = 6
		colDurStart = 7
		colDurEnd = 8
	End Enum
	
	'enumeration holds whether the modifier user wants to modify multiplier or duration
	Private Enum dbGRDModifyModifierType
		modMultipliers = 0
		modDuration = 1
		modDiscrete = 2
		modContinuous = 3
	End Enum
	
	'created an enumeration for the row types in the grid
	Private Enum dbGRDModifyPipeRowTypeEnum
		''' <summary>
		''' Both "no group" kinds are negative and the group kinds are zero or more, so a sign test
		''' separates them.
		''' </summary>
		rowNoPipesInGroup = -2
		rowNoCostGroup = -1
		rowCostGroup = 0
		rowCostGroupChild = 1
	End Enum
	
	'created an enumeration for the row types in the assign grid
	Private Enum dbGRDAssignPipeRowTypeEnum
		''' <summary>
		''' "- 1" is the same value as -1.
		''' </summary>
		rowNotInGroup = - 1
		rowCommonSizeGroups = 0
		rowRangeSet = 1
		rowPipe = 2
	End Enum
	
	'enumerate whether the multiplier entered by user is percent or decimal
	Private Enum dbMultiplierUnitType
		dbMultUnitPercent = 0
		dbMultUnitDecimal = 1
	End Enum
	
	'enumerate the unit change type (mults or duration)
	Private Enum unitChangeType
		unitChangeMultipliers = 0
		unitChangeDuration = 1
	End Enum
	
	'enumerate the service duration units
	Private Enum dbServiceDurationUnitType
		dbServiceUnitYears = 0
		dbServiceUnitMonths = 1
		dbServiceUnitWeeks = 2
		dbServiceUnitDays = 3
		dbServiceUnitHours = 4
		dbServiceUnitMinutes = 5
		dbServiceUnitSeconds = 6
	End Enum
	
	Public Delegate Function Edit(ByVal childRow As Integer) As Object
	
	Private Enum dbTypeEnum
		CDB = 0
		EDB = 1
	End Enum
	
	Private Enum dbChangeType
		dbAssignCBDAll = 0
		dbAssignCBDSelected = 1
		dbAssignCBDCheckSingle = 2
		dbAssignCDBUncheckSingle = 3
		dbAssignEDBAll = 4
		dbAssignEDBSelected = 5
		dbAssignEDBCheckSingle = 6
		dbAssignEDBUncheckSingle = 7
		dbModifyMultMaterial = 8
		dbModifyMultInstallation = 9
		dbModifyMultMaintenance = 10
		dbModifyLosses_or_Operation = 11
		dbModifyServiceStart = 12
		dbModifyServiceEnd = 13
		dbModifyServiceBoth = 14
		dbModifyServiceFull = 15
		dbModifyServicePartial = 16
		dbModifyDiscreteNo = 17
		dbModifyDiscreteYes = 18
	End Enum
	
	Private Enum gridTypeEnum
		Assign = 0
		Modify = 1
	End Enum
	
	'MODIFY TABLE MODE
	Private Enum dbCostTableMode
		dbCostTablesContinuous = 0
		dbCostTablesDiscrete = 1
		dbCostTablesMixed = 2
	End Enum
End Class
