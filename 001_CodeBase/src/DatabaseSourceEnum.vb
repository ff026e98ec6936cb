''' <summary>
''' Values of SystemData.DatabaseSource; the first three are the Tags of the OPT_Database_ options
''' of SystemPropertiesForm_Arrow. Sources 2 and 3 are the ones whose mixtures the concentration
''' balance tracks (see UnitChangeForm).
''' </summary>
Public Enum DatabaseSourceEnum
	AFTFluidDatabase = 1
	ChempakDatabase = 2
	SteamTables = 4
	DatabaseSourcePro2 = 2
	DatabaseSourcePro3 = 3
End Enum
