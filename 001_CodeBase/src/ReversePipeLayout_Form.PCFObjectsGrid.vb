' Draws, filters and edits the grid of imported objects and arranges the status navigation bar of
' the transfer layout form. Column 0 of each grid row holds a check box that marks the row as
' selected, and each row's RowData holds the PCFObject shown on it. Bulk selection changes end
' with CheckSelections, and changes to parsing options re-run ParseFile, so those two calls keep
' the form and diagram in step with the settings. ShowObjects turns the visibility check boxes
' into both diagram object visibility and hidden grid rows. TempText and TempGroup are diagram
' objects: dragging a TempText label drags its parent node, and a TempGroup reports each move
' through its LocationChanged event.
Imports CodeBase.Common_Mod
Imports System.Windows.Forms
Imports DevExpress.XtraSpreadsheet
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Printing
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.Runtime.Remoting.Messaging

Partial Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Links a from node number to a to node number, with start, end and delta points; ToNodes
    ''' starts as an empty list for each instance, so callers can add to it at once.
    ''' </summary>
    Friend Class Cnode
        Friend Property FromNode As Integer
        Friend Property ToNode As Integer
        Friend Property PointStart As PCFPoint
        Friend Property PointEnd As PCFPoint
        Friend Property PointDelta As PCFPoint
        Friend Property ToNodes As New List(Of Cnode)
    End Class

    Friend Enum FormUsageEnum

        FormUsageENumPCF
        FormUsageENumCNF
        FormUsageENumEPA
        FormUsageENumGIS

    End Enum
    ''' <summary>
    ''' Grid column indices, in order from the check column at 0; PCFObjectMax comes to 7 and so
    ''' equals the number of columns before it.
    ''' </summary>
    Friend Enum grdPCFObjectColEnum
        PCFObjectCheck = 0
        PCFObjectIndex '= 1
        PCFObjOriginalType
        PCFObjectType
        PCFObjectPoints
        PCFObjectFromNode
        PCFObjectToNode

        PCFObjectMax
    End Enum

    ''' <summary>
    ''' Owner-draws one grid cell. Row 0 is the header, filled with brIcon and drawn by the grid
    ''' itself. For data rows the colour is picked in this order: the current row (column 2 only) is
    ''' light green, a checked row uses the highlight brushes, an ignored object has grey text, an
    ''' object with a junction type override has red text, and any other row has black text. Any
    ''' exception during drawing is caught and the cell is left as it is.
    ''' </summary>
    Public Sub DrawCell(ByVal grd As C1FlexGridClassic, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)
        Try
            Using sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center

            If e.Row = 0 Then
                e.Graphics.FillRectangle(brIcon, e.Bounds)
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
                Exit Sub
            Else
                ' Every data row is expected to carry its PCFObject in RowData; the flags below
                ' are worked out from it.
                Dim thisPipe As PCFObject = CType(grdPCFObjects.RowData(e.Row), PCFObject)
                Dim ignorePointer As Boolean = False
                Dim junctionOveride As Boolean = False

                ' An object of type None, or a BEND while bends are imported as pipes, is treated
                ' as ignored and drawn in grey.
                If thisPipe.PCFObjectType = PCFObjectTypeEnum.None Then
                    ignorePointer = True
                End If
                If thisPipe.PCFOriginalType = "BEND" And chk_ImportBendsAsPipes.Checked Then
                    ignorePointer = True
                End If
                ' JunctionTypeMax stands for "no override", so any other value marks the row for
                ' red text.
                If thisPipe.PCFObjectTypeOverride <> JunctionTypeEnum.JunctionTypeMax Then
                    junctionOveride = True
                End If

                Select Case e.Col

                    Case 0
                        e.Graphics.FillRectangle(brIcon, e.Bounds)
                        e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                        e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
                    Case 2

                        ' The current-row test comes before the check test, so the row under the
                        ' cursor shows green in column 2 even when it is checked.
                        If e.Row = grdPCFObjects.Row Then
                            e.Graphics.FillRectangle(Brushes.LightGreen, e.Bounds)
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                        ElseIf grd.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then
                            e.Graphics.FillRectangle(brHiLite, e.Bounds)
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            e.Graphics.DrawString(e.Text, e.Style.Font, brHiLiteText, e.Bounds, sf)
                        Else
                            If ignorePointer Then
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.LightGray, e.Bounds, sf)
                            ElseIf junctionOveride Then
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Red, e.Bounds, sf)
                            Else
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                            End If
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                        End If

                    Case Else
                        If grd.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then
                            e.Graphics.FillRectangle(brHiLite, e.Bounds)
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                            e.Graphics.DrawString(e.Text, e.Style.Font, brHiLiteText, e.Bounds, sf)
                        Else
                            If ignorePointer Then
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.LightGray, e.Bounds, sf)
                            ElseIf junctionOveride Then
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Red, e.Bounds, sf)
                            Else
                                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                                e.Graphics.DrawString(e.Text, e.Style.Font, Brushes.Black, e.Bounds, sf)
                            End If
                            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                        End If
                End Select
            End If
            End Using
        Catch ex As Exception
            'unload error
        End Try

    End Sub

    ''' <summary>
    ''' Moves the grid cursor to the clicked cell first, so that propsClick works on the row whose
    ''' button was pressed.
    ''' </summary>
    Private Sub grdPCFObjects_CellButtonClick(sender As Object, e As RowColEventArgs) Handles grdPCFObjects.CellButtonClick
        grdPCFObjects.Row = e.Row
        grdPCFObjects.Col = e.Col
        propsClick()
    End Sub

    Private Sub btnProperties_Click(sender As Object, e As EventArgs) Handles btnProperties.Click
        propsClick()
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        frmProps.Hide()
    End Sub

    ''' <summary>
    ''' Shared by the length, scale and diameter boxes; pressing Return applies the values without
    ''' leaving the box.
    ''' </summary>
    Private Sub txtScale_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles txtSmallestPipeLength.KeyDown, txtScale.KeyDown, txtSmallestPipeDiameter.KeyDown
        If e.KeyCode = Keys.Return Then
            UpdateValues()
        End If
    End Sub

    Private Sub txtScale_Leave(sender As Object, e As EventArgs) Handles txtSmallestPipeLength.Leave, txtScale.Leave, txtSmallestPipeDiameter.Leave
        UpdateValues()
    End Sub

    ''' <summary>
    ''' Clamps the text boxes and then rebuilds. Length and diameter are held to 0 to 100000, and
    ''' text that is not numeric becomes 0. Scale is held to at most 1000, and zero, negative or
    ''' non-numeric text falls back to 100, so "-5" and "abc" both become 100 while "2500" becomes
    ''' 1000. ParseFile runs before CheckSelections so the selection check sees the newly parsed
    ''' rows.
    ''' </summary>
    Sub UpdateValues()
        If IsNumeric(txtSmallestPipeLength.Text) Then
            If Val(txtSmallestPipeLength.Text) > 100000 Then txtSmallestPipeLength.Text = 100000
            If Val(txtSmallestPipeLength.Text) < 0 Then txtSmallestPipeLength.Text = 0
        Else
            txtSmallestPipeLength.Text = 0
        End If

        If IsNumeric(txtSmallestPipeDiameter.Text) Then
            If Val(txtSmallestPipeDiameter.Text) > 100000 Then txtSmallestPipeDiameter.Text = 100000
            If Val(txtSmallestPipeDiameter.Text) < 0 Then txtSmallestPipeDiameter.Text = 0
        Else
            txtSmallestPipeDiameter.Text = 0
        End If

        If IsNumeric(txtScale.Text) Then
            If Val(txtScale.Text) > 1000 Then txtScale.Text = 1000
            If Val(txtScale.Text) <= 0 Then txtScale.Text = 100
        Else
            txtScale.Text = 100
        End If
        ParseFile()
        CheckSelections()
    End Sub

    Private Sub btnSelectNone_Click(sender As Object, e As EventArgs) Handles btnSelectNone.Click, mSelectNone.Click
        ' Clears every data row, hidden rows included.
        For i = 1 To grdPCFObjects.Rows - 1
            grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexUnchecked
        Next
        CheckSelections()
    End Sub
    ''' <summary>
    ''' Flips the check state of visible rows only; hidden rows keep their state.
    ''' </summary>
    Private Sub btnSelectInvert_Click(sender As Object, e As EventArgs) Handles btnSelectInvert.Click, mSelectInvert.Click
        Dim flg As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
        For i = 1 To grdPCFObjects.Rows - 1
            If grdPCFObjects.RowHidden(i) Then Continue For
            flg = grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0)
            If flg = CellCheckedSettings.flexChecked Then
                grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexUnchecked
            Else
                grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked
            End If
        Next
        CheckSelections()
    End Sub

    ''' <summary>
    ''' Checks every data row, hidden rows included, unlike the invert command.
    ''' </summary>
    Private Sub AftButtonSplit1_Click(sender As Object, e As EventArgs) Handles AftButtonSplit1.Click
        For i = 1 To grdPCFObjects.Rows - 1

            grdPCFObjects.Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked

        Next
        CheckSelections()
    End Sub

    Private Sub chkShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowJunctions.CheckedChanged, chkShowPipes.CheckedChanged
        ShowObjects()
    End Sub

    ''' <summary>
    ''' Applies the visibility check boxes. Pipes follow chkShowPipes and all other diagram objects
    ''' follow chkShowJunctions, while pipe text follows chkShowText. A grid row is hidden when its
    ''' object has no points. An ignored object follows chkShowIgnored instead, and because that
    ''' test comes later it replaces the point test: an object of type None with zero points is
    ''' still shown while chkShowIgnored is checked.
    ''' </summary>
    Friend Sub ShowObjects()
        ' With no diagram objects the grid rows are not refreshed either.
        If TempObjects.Count = 0 Then Exit Sub
        Dim b As Boolean

        For Each go As Northwoods.Go.GoObject In TempObjects.Values
            If TypeOf go Is TempPipe Then
                go.Visible = chkShowPipes.Checked
            Else
                go.Visible = chkShowJunctions.Checked
            End If
            If TypeOf go Is TempPipe Then
                CType(go, TempPipe).VisibleText = chkShowText.Checked
            End If
        Next

        Dim p As PCFObject
        For i As Integer = 1 To grdPCFObjects.Rows - 1
            p = CType(grdPCFObjects.RowData(i), PCFObject)
            b = True
            If p.PCFPoints.Count = 0 Then b = False
            If p.PCFObjectType = PCFObjectTypeEnum.None Then b = chkShowIgnored.Checked
            If p.PCFOriginalType.ToUpper = "BEND" And chk_ImportBendsAsPipes.Checked Then b = chkShowIgnored.Checked
            grdPCFObjects.RowHidden(i) = Not b
        Next
        ' Clears the current row, so no row keeps the green current-row colour after rows are
        ' hidden.
        grdPCFObjects.Row = -1
        FORMWorkspace.DiagramWS.Invalidate()
        grdPCFObjects.Invalidate()
    End Sub

    ''' <summary>
    ''' Auto scale disables manual entry. Turning auto scale off resets the scale to 100 before
    ''' parsing again.
    ''' </summary>
    Private Sub chkAutoScale_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoScale.CheckedChanged
        If chkAutoScale.Checked Then
            txtScale.Enabled = False
        Else
            txtScale.Enabled = True
            txtScale.Text = 100
        End If
        ParseFile()
    End Sub

    Private Sub chkAutoZoom_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoZoom.CheckedChanged
        ParseFile()
    End Sub

    Private Sub chkCombinePipes_CheckedChanged(sender As Object, e As EventArgs) Handles chkCombinePipes.CheckedChanged
        ParseFile()
    End Sub
    Private Sub chkShowIgnored_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowIgnored.CheckedChanged
        ShowObjects()
        CheckSelections()
    End Sub

    ''' <summary>
    ''' Joins the property list items with no separator. With an empty list nothing is copied and no
    ''' message is shown.
    ''' </summary>
    Private Sub btn_copy_Click(sender As Object, e As EventArgs) Handles btn_copy.Click
        Dim message As String

        For Each thisLine In lstProperties.Items
            message = message & thisLine
        Next
        If String.IsNullOrEmpty(message) Then Exit Sub
        Clipboard.SetText(message)
        ShowMessage("Information copied to clipboard.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub chkAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvanced.CheckedChanged
        ' Calls the row change handler with no arguments to redraw the property list for the
        ' advanced setting.
        grdPCFObjects_RowColChange(Nothing, Nothing)
    End Sub

    Private Sub chkShowText_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowText.CheckedChanged
        ShowObjects()
    End Sub

    Private Sub chkIgnoreFittingLengths_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreFittingLengths.CheckedChanged
        ParseFile()
    End Sub

    ''' <summary>
    ''' Scrolls five rows per wheel event. It scrolls up only while TopRow is at least 1, and down
    ''' only while the last visible row is before the end of the grid.
    ''' </summary>
    Private Sub grdPCFObjects_MouseWheel(sender As Object, e As MouseEventArgs) Handles grdPCFObjects.MouseWheel

        With grdPCFObjects

            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow += 5
            Else
            End If

        End With

    End Sub

    ''' <summary>
    ''' Shares the navigation bar's height among its groups. Each group header takes 26 pixels, plus
    ''' a 10 pixel margin. An expanded Options group gets the fixed height stored in its Tag, and
    ''' the remaining expanded visible groups split the rest equally. For example, a height of 600
    ''' with 4 groups leaves 600 - 104 - 10 = 486; an Options Tag of 150 leaves 336, so two other
    ''' expanded groups get 168 each. SuppressNavGroupResize is set for the duration, so the
    ''' collapse and expand events raised while heights change do not call back in.
    ''' </summary>
    Friend Sub SetStatusGroupHeights()
        If ContractingOrExpandingAll Then Exit Sub
        SuppressNavGroupResize = True
        NVB_Status.BeginUpdate()

        Dim Nheight As Integer = NVB_Status.Height - (NVB_Status.Groups.Count * 26) - 10
        Dim NumNav As Integer = 0
        For Each thisNav As NavBarGroup In NVB_Status.Groups
            If thisNav.Expanded And thisNav.Visible And thisNav.Name = GRP_Options.Name Then
                Nheight -= thisNav.Tag
                thisNav.GroupClientHeight = thisNav.Tag
            ElseIf thisNav.Expanded And thisNav.Visible Then
                NumNav += 1
            Else
            End If
        Next

        ' With no groups to size, the flag and the update are released here before leaving.
        If NumNav = 0 And GRP_Options.Expanded = False Then
            SuppressNavGroupResize = False
            NVB_Status.EndUpdate()
            Exit Sub
        End If

        ' When only Options is expanded, NumNav is raised to 1 so the division below cannot divide
        ' by zero.
        If GRP_Options.Expanded And NumNav = 0 Then NumNav += 1

        ' The division gives a Double that is stored back into an Integer, so uneven shares are
        ' rounded.
        Nheight = Nheight / NumNav

        For Each thisNav As NavBarGroup In NVB_Status.Groups
            If thisNav.Expanded And thisNav.Visible And thisNav.Name = GRP_Options.Name Then

                thisNav.GroupClientHeight = thisNav.Tag
            ElseIf thisNav.Expanded And thisNav.Visible Then
                thisNav.GroupClientHeight = Nheight
            Else
            End If
        Next

        SuppressNavGroupResize = False
        NVB_Status.EndUpdate()

    End Sub

    ''' <summary>
    ''' Ignores events raised while heights are being set.
    ''' </summary>
    Private Sub NVB_Status_GroupCollapsed(sender As Object, e As NavBarGroupEventArgs) Handles NVB_Status.GroupCollapsed
        If SuppressNavGroupResize Then Exit Sub
        SetStatusGroupHeights()
    End Sub

    Private Sub NVB_Status_GroupExpanded(sender As Object, e As NavBarGroupEventArgs) Handles NVB_Status.GroupExpanded
        If SuppressNavGroupResize Then Exit Sub
        SetStatusGroupHeights()
    End Sub

    ''' <summary>
    ''' Opens the materials form modally and disposes it once it closes.
    ''' </summary>
    Private Sub btn_Materials_Click(sender As Object, e As EventArgs) Handles btn_Materials.Click

        Dim frm_Pipe_Materials As New TransferpipeMaterials
        frm_Pipe_Materials.InitializeForm(Me)
        frm_Pipe_Materials.StartPosition = FormStartPosition.CenterScreen
        frm_Pipe_Materials.ShowDialog()
        frm_Pipe_Materials.Dispose()

    End Sub
    Private Sub grdPCFObjects_PrintPage(sender As Object, e As PrintPageEventArgs) Handles grdPCFObjects.PrintPage
    End Sub


End Class

''' <summary>
''' A text label that acts for its parent node. Selecting the label selects the parent, and moving
''' the label moves the parent by the same offset. For example, a label moved from (10, 20) to (15,
''' 18) shifts its parent by (5, -2).
''' </summary>
Friend Class TempText
    Inherits Northwoods.Go.GoText

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property SelectionObject As Northwoods.Go.GoObject
        Get
            Return MyBase.ParentNode
        End Get
    End Property

    Protected Overrides Sub OnBoundsChanged(old As RectangleF)
        MyBase.OnBoundsChanged(old)
        Dim dx As Single = MyBase.Left - old.Left
        Dim dy As Single = MyBase.Top - old.Top
        MyBase.ParentNode.Location = New PointF(MyBase.ParentNode.Location.X + dx, MyBase.ParentNode.Location.Y + dy)
    End Sub
End Class

''' <summary>
''' A movable, non-resizable text node that holds lists of junctions and pipes. Its moves are left
''' out of the undo manager. Each change of bounds raises LocationChanged with the new location and
''' repaints the workspace diagram. When drawn, it sets its label font to 8 divided by the view's
''' DocScale, so the text keeps the same on-screen size; at a DocScale of 2 the font size is 4. It
''' also draws a dotted grey frame 4 units outside its bounds.
''' </summary>
Friend Class TempGroup
    Inherits Northwoods.Go.GoTextNode

    Private lbl As New TempText
    Friend Property JctObjects As New List(Of TempJct)
    Friend Property PipeObjects As New List(Of TempPipe)

    Friend Event LocationChanged(loc As PointF)

    Public Sub New()
        Me.Selectable = True
        Me.Movable = True
        Me.Resizable = False
        Me.PickableBackground = False
        MyBase.SkipsUndoManager = True
        Me.Text = "   <->   "
        Label.Location = New PointF(64, 64)
        Label.BackgroundColor = Color.Green
        Label.Wrapping = False
    End Sub

    Public Overrides Property Location As PointF
        Get
            Return MyBase.Location
        End Get
        Set(value As PointF)
            MyBase.Location = value
        End Set
    End Property

    Protected Overrides Sub OnBoundsChanged(old As RectangleF)
        MyBase.OnBoundsChanged(old)
        RaiseEvent LocationChanged(Location)
        FORMWorkspace.DiagramWS.Invalidate()
    End Sub

    Public Overrides Sub Paint(g As System.Drawing.Graphics, view As Northwoods.Go.GoView)
        If MyBase.Document Is Nothing Then
        Else
            ' The font size is only set while the node belongs to a document, and only when it
            ' differs from the target, so the label is not changed on every paint.
            If Label.FontSize <> 8 / view.DocScale Then Label.FontSize = 8 / view.DocScale
        End If
        MyBase.Paint(g, view)
        Dim rect As RectangleF = Me.Bounds
        Dim pn As New Pen(Brushes.LightGray, 2)
        pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        g.DrawRectangle(pn, MyBase.Position.X - 4, MyBase.Position.Y - 4, rect.Width + 8, rect.Height + 8)
        pn.Dispose()
    End Sub
End Class
