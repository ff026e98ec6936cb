' Lists every annotation in a checkable tree and keeps each row's check box in step with a
' visibility record for the current layer in the workspace layers data set. SettingsLoad fills the
' tree from the annotation manager and reads each annotation's visible flag for the current layer.
' SettingsSave rebuilds all of that layer's annotation records from the tree's check states and
' then reapplies the layers. LoadFlag is raised while loading so that check and cell events fired
' by the fill do not write half-built state back. Edit and delete read the annotation ID stored in
' each row, and layer 1 is kept as a layer on which annotations cannot be hidden.
Imports System.Collections.Generic
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports Northwoods.Go

Friend Class AnnotationMgr_Form
	Inherits System.Windows.Forms.Form

	Private SelectedDynArray As CDynArray
	''' <summary>
	''' Layer whose annotation visibility is shown and edited; a modal form opened with this left
	''' Nothing falls back to layer 1 in SettingsLoad.
	''' </summary>
	Friend CurrentLayerRow As Workspace_Layers_DS.LayerRow

	''' <summary>
	''' True while SettingsLoad fills the tree; SettingsSave and the change handlers exit early
	''' while it is set, so loading never rewrites the records it is reading.
	''' </summary>
	Dim LoadFlag As Boolean = False

	''' <summary>
	''' Shared by ShowTooltip and the MouseLeave handler, so a hint stays up until the mouse leaves
	''' the tree.
	''' </summary>
	Private TTController As New ToolTipController

	''' <summary>Reports the error an error handler of this form caught, with the routine it happened in.</summary>
	Private Sub PrintError(ByVal Routine As String)
		MsgBox("Error " & CStr(Err.Number) & " in " & Me.Name & "." & Routine & ": " & Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
	End Sub

	''' <summary>
	''' AnnotNum 0 loads every annotation, indices 1 to NumAnnotations; any other value loads only
	''' that index, e.g. 3 gives the loop 3 To 3. The tree is cleared first, so a nonzero value
	''' leaves a single row.
	''' </summary>
	Private Sub SettingsLoad(ByRef AnnotNum As Integer)

		If CurrentLayerRow Is Nothing Then
			If Me.Modal Then
				' A modal form opened without a layer shows layer 1 and offers its own close
				' button.
				CurrentLayerRow = Workspace_Layers_Module.WorkspaceLayersDS.Layer.FindByLayerID(1)
				tbClose.Visible = True

			End If
		Else
			LinkLBL_ViewBaseLayer.Visible = False
		End If

        ' The select-all check box is hidden on layer 1 because BeforeCheckNode refuses check
        ' changes there.
        If CurrentLayerRow.LayerID = 1 Then
            chk_All.Visible = False
        Else
            chk_All.Visible = True
        End If

		LoadFlag = True

		' The error handler is only armed in EXE_Mode; otherwise errors propagate to the caller.
		If EXE_Mode = True Then On Error GoTo ProcError

		Dim nn As Integer
		Dim OPN As Integer
		If AnnotNum = 0 Then
			OPN = 1
			nn = ComponentData.AnnotationMgr.NumAnnotations
		Else
			OPN = AnnotNum
			nn = AnnotNum
		End If

		' Batching the adds means the tree redraws once at EndUpdate rather than once per node.
		TreeList_Annotations.BeginUpdate()
		TreeList_Annotations.BeginUnboundLoad()
		TreeList_Annotations.Nodes.Clear()


		Dim n As Integer
		With ComponentData.AnnotationMgr
			For n = OPN To nn
                Dim tAnnot As CAnnotation = .Item(n)

				Dim newnode As TreeListNode = TreeList_Annotations.Nodes.Add()
                ' Looks up the record by layer, annotation type and annotation ID; an annotation
                ' with no record for this layer shows unchecked.
                Dim rRow As Workspace_Layers_DS.LayerObjectRow = Workspace_Layers_Module.WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(CurrentLayerRow.LayerID, Workspace_Layers_DS.eLayerObjectType.Annotation, tAnnot.ID)
				If rRow Is Nothing Then
					newnode.Checked = False
				Else
					newnode.Checked = rRow.Visible
				End If

                ' A blank name falls back to the first 30 characters of the text, e.g. a
                ' 45-character text shows characters 0 to 29.
                If (tAnnot.Name.Trim = "") Then
                    ' A Nothing text is replaced by an empty string on the annotation itself, so
                    ' the Length test below cannot fail.
                    If tAnnot.Text Is Nothing Then tAnnot.Text = ""
                    If tAnnot.Text.Length > 30 Then
                        newnode.SetValue(cl_Name, tAnnot.Text.Substring(0, 30))
                    Else
                        newnode.SetValue(cl_Name, tAnnot.Text)
                    End If
                Else
                    newnode.SetValue(cl_Name, tAnnot.Name)
                End If

				' A pipe anchor with tag 12 shows "P12" and a junction "J12"; any other anchor
				' type leaves the cell empty.
				Select Case tAnnot.AnchorType
					Case AnchorTypeEnums.AtNone
						newnode.SetValue(cl_Anchor, "Workspace")
					Case AnchorTypeEnums.AtPipe
						newnode.SetValue(cl_Anchor, "P" & ToSTR(tAnnot.AnchorObjTag))
					Case AnchorTypeEnums.AtJunction
						newnode.SetValue(cl_Anchor, "J" & ToSTR(tAnnot.AnchorObjTag))
				End Select

                If tAnnot.Text Is Nothing Then tAnnot.Text = ""
                If tAnnot.Text.Length > 30 Then
                    newnode.SetValue(cl_Text, tAnnot.Text.Substring(0, 30))
                Else
                    newnode.SetValue(cl_Text, tAnnot.Text)
                End If

                ' The ID column is what SettingsSave, EditAnnotation and DeleteAnnotation read
                ' back from each row.
                newnode.SetValue(cl_Id, tAnnot.ID)


            Next n
        End With

		TreeList_Annotations.EndUnboundLoad()
		TreeList_Annotations.EndUpdate()

		LoadFlag = False
		Exit Sub
ProcError:
		PrintError("SettingsLoad")
		' Resume LeaveFast clears the error and leaves the routine.
		Resume LeaveFast
LeaveFast:
	End Sub
	Private Sub TreeList_Annotations_AfterCheckNode(sender As Object, e As NodeEventArgs) Handles TreeList_Annotations.AfterCheckNode
		SettingsSave()
	End Sub
	''' <summary>
	''' Replaces this layer's annotation records wholesale: it deletes every one, then adds one row
	''' per tree node with that node's check state, then reapplies the layers.
	''' </summary>
	Public Sub SettingsSave()

		'Save Stuff to DB

		If LoadFlag Then Exit Sub
        Try
            Dim rowsx() As DataRow = Workspace_Layers_Module.WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayerRow.LayerID & " and LayerObjectType = " & Workspace_Layers_DS.eLayerObjectType.Annotation)

            Dim n As Integer = 0
            While n < rowsx.Length
                Dim row As Workspace_Layers_DS.LayerObjectRow = DirectCast(rowsx(n), Workspace_Layers_DS.LayerObjectRow)
                row.Delete()
                n += 1
            End While

            ' Committing the deletions removes those rows from the table before rows with the same
            ' layer, type and ID are added again below.
            Workspace_Layers_Module.WorkspaceLayersDS.AcceptChanges()


            For Each tn As TreeListNode In TreeList_Annotations.Nodes

                Workspace_Layers_Module.WorkspaceLayersDS.LayerObject.AddLayerObjectRow(CurrentLayerRow, Workspace_Layers_DS.eLayerObjectType.Annotation, tn.GetValue(cl_Id), 0, 0, tn.Checked)

            Next
            Workspace_Layers_Module.WorkspaceLayersDS.AcceptChanges()

            ' Pushes the new visibility to the workspace so hidden annotations disappear at once.
            Workspace_Layers_Module.ApplyPipeAndJunctionLayers()

        Catch ex As Exception
            ' Any failure is only reported; the records may then be left partly rebuilt.
            MsgBox(ex.ToString)
        End Try

	End Sub
	Private Sub BTN_Help_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Help.Click
		AFTHelp(HelpEnum.Annotations).OpenHelpFile()
	End Sub
	Private Sub BTN_OK_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_OK.Click
		' Marks the model unsaved, unless it is already flagged as needing its output erased, so
		' that stronger flag is not downgraded.
		If ModelSavedFlag <> ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
		Close()
	End Sub
	Private Sub AnnotationManagerForm_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles MyBase.KeyDown
		Dim Cancel As Boolean = False
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		''Key Down event handler.
		''Enable CTL-K and F1 while this form is active and on top
		If (CInt(eventArgs.Modifiers) = Keys.Control) And (eventArgs.KeyCode = Keys.K) Then 'CTL-K
			KeyCode = 0
		ElseIf eventArgs.KeyCode = Keys.F1 Then
			BTN_Help_Click(BTN_Help, New EventArgs())
			KeyCode = 0
		End If
	End Sub
	Private Sub AnnotationManagerForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

		SetFonts(Me)
		If EXE_Mode = True Then On Error GoTo ProcError

		' Modal use shows a compact 145-pixel layout with directions and a close button; docked
		' use shows the panel instead.
		If Me.Modal Then
            AftPanel1.Visible = False
            LBL_Directions.Visible = True
            LinkLBL_ViewBaseLayer.Visible = True
            btnClose.Visible = True

            Me.Height = 145
        Else
            AftPanel1.Visible = True
            LBL_Directions.Visible = False
            LinkLBL_ViewBaseLayer.Visible = True
            btnClose.Visible = False
        End If

		ComponentData.ScenarioMgr.LoadScenariosIntoList(LST_Scenarios, 0)

		SettingsLoad(0)

		Exit Sub
ProcError:
		PrintError("AnnotationsForm_Load")
		Exit Sub
	End Sub
	Private Sub tb_All_Click(sender As Object, e As EventArgs) Handles tb_All.Click
		TreeList_Annotations.SelectAll()
	End Sub

	Private Sub tb_None_Click(sender As Object, e As EventArgs) Handles tb_None.Click
        TreeList_Annotations.Selection.Clear()
	End Sub

	Private Sub tb_Invert_Click(sender As Object, e As EventArgs) Handles tb_Invert.Click
		' The selection is copied first because clearing it would empty the list being compared
		' against.
		Dim sel As New List(Of TreeListNode)
		For Each node As TreeListNode In TreeList_Annotations.Selection
			sel.Add(node)
		Next
		TreeList_Annotations.Selection.Clear()

		For Each node As TreeListNode In TreeList_Annotations.Nodes
			If sel.Contains(node) Then
				'already selected so do not do anything
			Else
				TreeList_Annotations.Selection.Add(node)
			End If
		Next node

	End Sub

	Private Sub tb_Delete_Click(sender As Object, e As EventArgs) Handles tb_Delete.Click
	End Sub

	''' <summary>
	''' Sets the workspace's current annotation before opening the annotation form on it; an unknown
	''' ID does nothing.
	''' </summary>
	Public Sub EditAnnotation(ID As Integer)

		Dim tAnnot As CAnnotation = ComponentData.AnnotationMgr.GetAnnotationByID(ID)

		If tAnnot Is Nothing Then
			Exit Sub
		Else

			GlobalDeclarations.FORMWorkspace.GoCurrentAnnotation = tAnnot.GoAnnotation


			GlobalDeclarations.FORMWorkspace.LoadAnnotationForm(tAnnot, True)

		End If

	End Sub

	''' <summary>
	''' Converts the ID to the index of the annotation's diagram object, deletes it, redraws the
	''' workspace and reloads the whole tree.
	''' </summary>
	Public Sub DeleteAnnotation(ID As Integer)

		Dim tAnnot As CAnnotation = ComponentData.AnnotationMgr.GetAnnotationByID(ID)

		If tAnnot Is Nothing Then
			MsgBox("AnnotationID=" & ID & " For some rason cannot be found! Please contact program author if this occurs!")
			Exit Sub
		Else

			Dim AnnotIndex As Integer = ComponentData.AnnotationMgr.GetAnnotationIndex(tAnnot.GoAnnotation)

			ComponentData.AnnotationMgr.SwitchAndDeleteAnnotation(AnnotIndex, False, True)

			GlobalDeclarations.FORMWorkspace.DiagramWS.Invalidate()

			SettingsLoad(0)
		End If


	End Sub
	Private Sub tb_Edit_Click(sender As Object, e As EventArgs) Handles tb_Edit.Click

		' Any exception from the edit is swallowed here.
		Try 'really not sure why the focused node is sometimes nothing but it has happened.

            If TreeList_Annotations.FocusedNode Is Nothing Then Exit Sub

            EditAnnotation(TreeList_Annotations.FocusedNode.GetValue(cl_Id))

        Catch ex As Exception

        End Try

	End Sub

	Private Sub TreeList_Annotations_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TreeList_Annotations.MouseDoubleClick
		Dim hi As TreeListHitInfo = TreeList_Annotations.CalcHitInfo(e.Location)

		' A double-click on empty space below the rows has no node and is ignored.
		If hi.Node Is Nothing Then Exit Sub

		EditAnnotation(hi.Node.GetValue(cl_Id))

	End Sub

	Private Sub TreeList_Annotations_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeList_Annotations.MouseDown

		Dim CurValueIndex As Integer = 0

		Dim Node As TreeListNode
        Dim Column As TreeListColumn

		Dim hi As TreeListHitInfo = TreeList_Annotations.CalcHitInfo(e.Location)

		If hi.Node Is Nothing Then Exit Sub

		Node = hi.Node
		Column = hi.Column

		' Focusing the clicked row first makes the menu's Edit and Delete act on that row.
		If e.Button = MouseButtons.Right Then
			TreeList_Annotations.FocusedNode = Node
			mTreelist_Annotations.Show(Cursor.Position)
		End If


	End Sub

	Private Sub mEdit_Click(sender As Object, e As EventArgs) Handles mEdit.Click

		If TreeList_Annotations.FocusedNode Is Nothing Then Exit Sub

		EditAnnotation(TreeList_Annotations.FocusedNode.GetValue(cl_Id))

	End Sub

	Private Sub mDelete_Click(sender As Object, e As EventArgs) Handles mDelete.Click

		If TreeList_Annotations.FocusedNode Is Nothing Then Exit Sub

		DeleteAnnotation(TreeList_Annotations.FocusedNode.GetValue(cl_Id))


	End Sub
	Private Sub TreeList_Annotations_LayoutUpdated(sender As Object, e As EventArgs) Handles TreeList_Annotations.LayoutUpdated
		SetTreeControls()

	End Sub

	Private Sub TreeList_Annotations_Resize(sender As Object, e As EventArgs) Handles TreeList_Annotations.Resize
		SetTreeControls()
	End Sub
	''' <summary>
	''' Hides the select-all check box when the tree has no first row information or the layer is
	''' layer 1; with no nodes its visibility is left unchanged.
	''' </summary>
	Public Sub SetTreeControls()
		If TreeList_Annotations.Nodes.Count > 0 Then

			If TreeList_Annotations.ViewInfo.RowsInfo(0) Is Nothing Then
				chk_All.Visible = False
			Else

                If CurrentLayerRow.LayerID = 1 Then
                    chk_All.Visible = False
                Else
                    chk_All.Visible = True
                End If
            End If
		End If
	End Sub

	Private Sub tbClose_NodeChanged(sender As Object, e As NodeChangedEventArgs) Handles TreeList_Annotations.NodeChanged

	End Sub

	Private Sub TreeList_Annotations_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles TreeList_Annotations.CellValueChanged
		If LoadFlag Then Exit Sub
		' PostEditor commits the in-cell editor value to the node before it is saved.
		TreeList_Annotations.PostEditor()
		SettingsSave()
	End Sub

	Private Sub TreeList_Annotations_Click(sender As Object, e As EventArgs) Handles TreeList_Annotations.Click
		' Every click saves, even when nothing changed.
		TreeList_Annotations.PostEditor()
		SettingsSave()
	End Sub

	Private Sub RepositoryItemCheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles RepositoryItemCheckEdit1.CheckedChanged
        If LoadFlag Then Exit Sub

        TreeList_Annotations.PostEditor()
		TreeList_Annotations.CloseEditor()
		SettingsSave()
	End Sub

	Private Sub chk_All_CheckedChanged(sender As Object, e As EventArgs) Handles chk_All.CheckedChanged

		' Applies the select-all box's state to the selected rows only, not to every row.
		For Each Node As TreeListNode In TreeList_Annotations.Selection
			Node.Checked = chk_All.Checked
		Next

		SettingsSave()
	End Sub

	''' <summary>
	''' Draws the check box from three images: 0 when unchecked, 1 when checked, 2 when checked on
	''' layer 1; each is 16 by 16 and 2 pixels down, and Handled suppresses the default drawing.
	''' </summary>
	Private Sub TreeList_CustomDrawNodeCheckBox(sender As Object, e As CustomDrawNodeCheckBoxEventArgs) Handles TreeList_Annotations.CustomDrawNodeCheckBox

		If e.Node.Checked = True Then
			If CurrentLayerRow.LayerID = 1 Then
				'annotation layer visiblity cannot be adjusted on the all objects layer!
				e.Graphics.DrawImage(ImageCollection1.Images(2), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
			Else
				e.Graphics.DrawImage(ImageCollection1.Images(1), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
			End If

		Else
			e.Graphics.DrawImage(ImageCollection1.Images(0), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
		End If
		e.Handled = True

	End Sub

	''' <summary>
	''' Blocks check changes on layer 1 and explains why with a tooltip.
	''' </summary>
	Private Sub TreeList_Annotations_BeforeCheckNode(sender As Object, e As CheckNodeEventArgs) Handles TreeList_Annotations.BeforeCheckNode

        If CurrentLayerRow.LayerID = 1 Then
            'annotation layer visiblity cannot be adjusted on the all objects layer!
            e.CanCheck = False

            ShowTooltip("All Objects Layer Info", "On the All Objects Layer, Annotations cannot be hidden. The All Objects Layer always shows all Annotations so that the user can quickly see all Annotations on the Workspace.")

        End If

	End Sub

	Private Sub tbClose_Click(sender As Object, e As EventArgs) Handles tbClose.Click
		Me.Close()
	End Sub


    ''' <summary>
    ''' The hint appears 10 pixels right of and 30 pixels above the cursor; AutoHide is off, so it
    ''' stays until the mouse leaves the tree.
    ''' </summary>
    Private Sub ShowTooltip(ByVal Title As String, ByVal Tip As String, Optional Image As Bitmap = Nothing)

        Dim p As Point = Cursor.Position()
        p.X += 10
        p.Y -= 30
        Dim ti1 As New ToolTipControllerShowEventArgs

        ti1.AllowHtmlText = False
        ti1.Title = Title
        ti1.ToolTip = Tip
        ti1.ImageOptions.Image = Image
        ti1.ShowBeak = True
        ti1.AutoHide = False
        TTController.ShowHint(ti1, p)
    End Sub

    Private Sub TreeList_Annotations_MouseLeave(sender As Object, e As EventArgs) Handles TreeList_Annotations.MouseLeave

        TTController.HideHint()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches the main window to the layers tab and opens layer 1's options; DoEvents lets the
    ''' setup form open before it is searched for.
    ''' </summary>
    Private Sub LinkLBL_ViewBaseLayer_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLBL_ViewBaseLayer.LinkClicked
        GlobalDeclarations.FORMMDI.DockLayer.DockManager1.ActivePanel = GlobalDeclarations.FORMMDI.DockLayer.DockPanel1

        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers

        FORMMDI.WorkspaceLayers.ShowLayerOptionsFromVR(1)
        Application.DoEvents()

        Dim MyWindow As Workspace_Layers_Setup_Form = Nothing
        ' If several setup forms are open, the last one in the open-forms list is used.
        For Each form As System.Windows.Forms.Form In My.Application.OpenForms
            If TypeOf form Is Workspace_Layers_Setup_Form Then
                MyWindow = CType(form, Workspace_Layers_Setup_Form)
            End If
        Next

        ' With no setup form found, this form stays open.
        If MyWindow Is Nothing Then
            Exit Sub
        End If

        MyWindow.ShowControl(Workspace_Layers_Setup_Form.CurrentControlEnum.Annotations)


        Me.Close()
    End Sub
End Class
