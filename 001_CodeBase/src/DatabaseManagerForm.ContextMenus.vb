' Handles the database manager's context menus. A click on the "same as parent" menu's
' database-sections item tells the current scenario to take its database connections from its
' parent, and then the connected databases are reloaded. A click on the available-list menu is
' passed to the matching add or remove routine. Two private enums name the list change modes and
' the images.
Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form

    Private Sub cmSameAsParent_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmSameAsParent.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Select Case e.ClickedItem.Name
            Case mDatabaseSections.Name
                COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetDBConnectsSameAsParent(1)
        End Select

        ' This runs after every click on the menu, including items that match no case, so the
        ' connected list is always rebuilt and the cursor is always restored.
        LoadConnectedDB()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmSameAsParent_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmSameAsParent.Opening
    End Sub

    Private Sub cmEditAvailableList_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    ' Remove database but just from the available list
	Private Sub cmEditAvailableList_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmEditAvailableList.ItemClicked
        ' The menu is closed before the chosen routine runs, so it is no longer open while that
        ' routine works.
        cmEditAvailableList.Hide()
		Select Case e.ClickedItem.Name
			Case mAddEngineeringDatabase.Name
				AddEngineeringDB()
			Case mAddCostDatabase.Name
				AddCostDB()
			Case mAddEnergyCostDatabase.Name
				AddEnergyCostDB()
			Case mRemoveSelectedDatabase.Name
				RemoveAvailableDB()
		End Select
	End Sub

	''' <summary>
	''' The members take the values 0 through 3 in the order listed.
	''' </summary>
	Private Enum dbmChangeMode
		dbmCopyItems
		dbmEraseMovedItems
		dbmDeleteItems
		dbmDeleteAllSectionItems
	End Enum

	''' <summary>
	''' The members take the values 0 through 9 in the order listed, so the order must not change
	''' without also changing any code that uses these values as indexes.
	''' </summary>
	Private Enum imageEnum
		imageEDBAFT
		imageEDBNetwork
		imageEDBUser
		imageCDBAFT
		imageCDBNetwork
		imageCDBUser
		imageCDBKbase
		imageECDAFT
		imageECDNetwork
		imageECDUser
	End Enum
End Class
