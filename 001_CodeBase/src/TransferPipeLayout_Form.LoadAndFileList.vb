' Hosts the piping-layout import wizard inside the main window and fills its file list. On load
' the form styles itself and adapts its options to the import type in FormUsage (PCF, CAESAR II
' neutral, EPANet or GIS). It then records whether pipe or junction objects already exist and
' calls SetForImport(True), which docks the form into the renumber tab and locks the rest of the
' application; closing calls SetForImport(False) to undo that. txtFolder starts at the saved
' last-import directory for the current type, or the working directory if none is saved, and
' Loadfilesintolist lists the matching files there. Choosing a folder updates that saved
' directory, reloads the list and calls ParseFile.
Option Explicit On
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports Wizard = DevExpress.XtraCharts.Wizard
Imports System.Design
Imports System.Drawing.Design
Imports DevExpress.XtraNavBar
Imports EGIS
Imports EGIS.ShapeFileLib
Imports Northwoods.Go


Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

    ' Internal Variables

    ' Component Variables
    Friend Property CNF As CaesarNeutralFile
    ''' <summary>
    ''' Holds the EPANetFile for EPANet imports, alongside CNF, which holds the CAESAR II neutral
    ''' file.
    ''' </summary>
    Friend Property EPA As EPANetFile


#Region "  Form Functions and Events (main form)"
    ''' <summary>
    ''' Undoing SetForImport here restores the main window however the wizard is closed; frmProps is
    ''' closed only when one has been created.
    ''' </summary>
    Private Sub TransferPipeLayout_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When the form is closing, we need to re-enable The Loadflow Study Form
        SetForImport(False)

        ' Check for Openform - If DOVD Properties is still open, close it. 
        If frmProps Is Nothing Then Exit Sub
        frmProps.Close()
    End Sub

    ''' <summary>
    ''' With Allow True the form docks into the renumber tab and the surrounding workspace, toolbars
    ''' and document windows are locked; with Allow False each of these is reversed. Every True call
    ''' must be paired with a False call, or the main window stays locked.
    ''' </summary>
    Public Sub SetForImport(ByVal Allow As Boolean)
        ' If we allow access to the original frmImportIDC then disable access of the original form.

        ' Buttons
        FORMMDIControls.tbRenumber.PageVisible = Allow
        FORMMDIControls.tbScenario.PageVisible = Not Allow
        ' The graph-list and transient-object pages are hidden in both modes, so closing the
        ' wizard does not bring them back.
        FORMMDIControls.tbGraphList.PageVisible = False
        FORMMDIControls.tbLayers.PageVisible = Not Allow
        FORMMDIControls.tbTransientObject.PageVisible = False
        FORMMDIControls.tbProperties.PageVisible = Not Allow
        FORMMDIControls.tbOverview.Enabled = Not Allow
        FORMMDIControls.tbChecklist.Enabled = Not Allow


        FORMInput.Enabled = Not Allow
        FORMOutput.Enabled = Not Allow
        FORMGraph.Enabled = Not Allow
        FormGraphTabber.Enabled = Not Allow
        FORMVisual.Enabled = Not Allow

        ' Add this form
        If Allow Then
            FORMMDIControls.tbRenumber.Text = "Import Piping Layout Wizard"

            ' Set Scenario Browser DOV
            Me.TopLevel = False
            FORMMDIControls.tbRenumber.Controls.Add(Me)
            Me.BringToFront()

            ' Scenario Browser DockingView
            FORMMDI.DockLayer.DockPanelScenario.Text = Me.Text

            ' Scenario Browser Window
            Me.Dock = DockStyle.Fill

        Else
            FORMMDIControls.tbRenumber.Text = "Renumber"

            ' Remove Scenario Browser DOV
            FORMMDIControls.tbRenumber.Controls.Remove(Me)
        End If


        ' Generically iterates through all items in the workspace, disabling them if the form is active.
        ' Note that the diagram and the DOVMgr won't enable because they are changed to FALSE
        For Each ctrl As Control In FORMWorkspace.Controls
            ctrl.Enabled = Not Allow
        Next

        ' Make all child forms disabled
        Dim containers As Control.ControlCollection = FORMWorkspace.Controls
        ' This second pass overrides the loop above for the diagram panel and any DocumentsHost,
        ' keeping them enabled in both modes; every other workspace control ends as Not Allow.
        For Each cntrl As Control In containers
            If cntrl Is FORMWorkspace.pnlDiagram Or TypeOf cntrl Is DevExpress.XtraBars.Docking2010.DocumentsHost Then
                cntrl.Enabled = True
            Else
                cntrl.Enabled = Not Allow
            End If
        Next

        ' Status Bar
        If Allow Then
            ' The status bar is only switched on here; with Allow False it keeps whatever state it
            ' already had.
            FORMWorkspace.SBR.GetBarControl().Parent.Enabled = True
            AFTBarEnable(FORMWorkspace.SBR, True)
        End If

        ' Main RenveviaBar
        AFTBarEnable(FORMMDI.ts_Main, Not Allow)
        AFTBarEnable(FORMMDI.tsb_Common, Not Allow)

        ' The same six documents are toggled in both branches, so AllowActivate always ends as Not
        ' Allow for each.
        If Not Allow Then
            ' Enable certain windows again once the import form is closed
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DefaultBoolean.True
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DefaultBoolean.True
        Else
            ' Disable certain windows while in the import form
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DefaultBoolean.False
            FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DefaultBoolean.False
        End If

        If Allow Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' Order matters: options are set for the import type before SetForImport docks the form, and
    ''' the file list is loaded only after txtFolder has been filled.
    ''' </summary>
    Private Sub PCFTransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Sets the general Interface
        Call SetFonts(Me)

        ' Set Current Application
        CurrentAppNumber = GetAppNumber("")

        Call SetFonts(Me)
        Call SetFormStyles(Me, FormStyleEnum.PopupForm)

        ' The PCF and EPA cases hide btn_CaesarProperties and the CAESAR II case leaves it as
        ' designed; EPA also hides the bend, combine and fitting-length options and turns off
        ' auto-scaling.
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumPCF
                Me.Text = "Import Piping Layout Wizard - Piping Component File (.PCF)"
                btn_CaesarProperties.Visible = False
                chk_ImportBendsAsPipes.Checked = False
                chkIgnoreFittingLengths.Visible = True
                chkIgnoreFittingLengths.Checked = True
                chkShowText.Visible = False
            Case FormUsageEnum.FormUsageENumCNF
                Me.Text = "Import Piping Layout Wizard - CAESAR II Neutral File (.CII)"
                chk_ImportBendsAsPipes.Checked = False
                chkShowText.Visible = True
                chkIgnoreFittingLengths.Visible = True
                chkIgnoreFittingLengths.Checked = True
                chkShowIgnored.Visible = False
            Case FormUsageEnum.FormUsageENumEPA
                btn_CaesarProperties.Visible = False
                chkShowText.Visible = False
                Me.Text = "Import Piping Layout Wizard - EPA Net File (.INP)"
                chk_ImportBendsAsPipes.Checked = False
                chkShowIgnored.Visible = False
                chkCombinePipes.Visible = False
                chkAutoScale.Checked = False
                chk_ImportBendsAsPipes.Checked = False
                chk_ImportBendsAsPipes.Visible = False
                chkIgnoreFittingLengths.Visible = False
                chkIgnoreFittingLengths.Checked = False

            ' Controls.Clear removes every designer control from this form, so the embedded GIS
            ' form fills the whole wizard, while the steps after this Select still run against the
            ' removed controls.
            Case FormUsageEnum.FormUsageENumGIS
                Me.Text = "Import Piping Layout Wizard - GIS File (.shp)"
                ' Remove existing pages and insert the GIS Page
                Me.Controls.Clear()

                ' Instantiate the form
                Dim frmGIS = New GISMainForm()
                ' As in SetForImport, the child form must stop being top-level before it can be
                ' added to this form's Controls.
                frmGIS.TopLevel = False
                frmGIS.FormBorderStyle = FormBorderStyle.None
                frmGIS.Dock = DockStyle.Fill

                ' Set the parent transfer pipe layout
                frmGIS.ParentTransferPipeLayout = Me

                ' Add the GIS form to this form
                Me.Controls.Add(frmGIS)
                frmGIS.Show()

        End Select

        ' Only index 1 is tested, so an array holding just element 0 counts as empty; for example,
        ' PipeObj of length 3 with PipeObj(1) set gives ObjectsExist True and the junction check
        ' is skipped.
        If PipeObj.Length > 1 Then
            If PipeObj(1) Is Nothing Then
            Else
                ObjectsExist = True
            End If
        Else
        End If
        If Not ObjectsExist Then
            If JctObj Is Nothing Then
            Else
                ' This is reached only when JctObj is not Nothing and no pipe was found at index
                ' 1.
                If JctObj(1) Is Nothing Then
                Else
                    ObjectsExist = True
                End If
            End If
        End If

        ' Disable the windows associated with the form
        SetForImport(True)

        ' Initializes the TNTGrids as an empty grid
        Call GrdPCFObjectsSetup()

        pnlAll.Dock = DockStyle.Fill

        MyBase.Show()

        ' Centres the form on the primary screen, e.g. a 1920-wide screen and an 800-wide form
        ' give X = (1920 - 800) / 2 = 560; the Location and Size set at the end of this method
        ' replace this position.
        Me.Location = New Point((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)
        Me.FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory()

        ' Set the importfolder to the saved importfolder in install.ini
        Select Case FormUsage
            ' Each import type keeps its own saved directory, and an empty one falls back to the
            ' current working directory.
            Case FormUsageEnum.FormUsageENumEPA
                If Not LastEPAImportDirectory = "" Then
                    txtFolder.Text = LastEPAImportDirectory
                Else
                    txtFolder.Text = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumPCF
                If Not LastPCFImportDirectory = "" Then
                    txtFolder.Text = LastPCFImportDirectory
                Else
                    txtFolder.Text = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumCNF
                If Not LastCNFImportDirectory = "" Then
                    txtFolder.Text = LastCNFImportDirectory
                Else
                    txtFolder.Text = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumGIS
                If Not LastGISImportDirectory = "" Then
                    txtFolder.Text = LastGISImportDirectory
                Else
                    txtFolder.Text = System.Environment.CurrentDirectory()
                End If
        End Select

        ' Loadfilesintolist has no file pattern for GIS, so the list is loaded only for the other
        ' three types.
        If FormUsage = FormUsageEnum.FormUsageENumGIS Then

        Else

            ' False leaves nothing selected, so no file is chosen until the user picks one.
            Call Loadfilesintolist(False)
        End If


        'Set Form Dimensions
        Me.Location = FORMMDI.DockLayer.DockPanelScenario.PointToScreen(New Point(0, 0))
        ' The final position and size match the scenario dock panel in screen coordinates, so the
        ' wizard overlays that panel.
        Me.Size = FORMMDI.DockLayer.DockPanelScenario.Size

        ' The expanded client height of the options group is kept in its Tag before
        ' SetStatusGroupHeights runs.
        GRP_Options.Tag = GRP_Options.GroupClientHeight

        Call SetStatusGroupHeights()
    End Sub

#End Region

#Region "  Form Functions and Events (Folder)"
    ''' <summary>
    ''' The dialog opens at the same per-type directory that Load uses for txtFolder, and only an OK
    ''' result changes txtFolder and the saved directory.
    ''' </summary>
    Private Sub btnFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolder.Click

        ' Set the importfolder to the saved importfolder in install.ini
        Select Case FormUsage
            Case FormUsageEnum.FormUsageENumEPA
                If Not LastEPAImportDirectory = "" Then
                    FolderBrowserDialog1.SelectedPath = LastEPAImportDirectory
                Else
                    FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumPCF
                If Not LastPCFImportDirectory = "" Then
                    FolderBrowserDialog1.SelectedPath = LastPCFImportDirectory
                Else
                    FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumCNF
                If Not LastCNFImportDirectory = "" Then
                    FolderBrowserDialog1.SelectedPath = LastCNFImportDirectory
                Else
                    FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory()
                End If
            Case FormUsageEnum.FormUsageENumGIS
                If Not LastGISImportDirectory = "" Then
                    FolderBrowserDialog1.SelectedPath = LastGISImportDirectory
                Else
                    FolderBrowserDialog1.SelectedPath = System.Environment.CurrentDirectory()
                End If

        End Select

        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFolder.Text = FolderBrowserDialog1.SelectedPath
            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumEPA
                    LastEPAImportDirectory = FolderBrowserDialog1.SelectedPath
                Case FormUsageEnum.FormUsageENumPCF
                    LastPCFImportDirectory = FolderBrowserDialog1.SelectedPath
                Case FormUsageEnum.FormUsageENumCNF
                    LastCNFImportDirectory = FolderBrowserDialog1.SelectedPath
                Case FormUsageEnum.FormUsageENumGIS
                    LastGISImportDirectory = FolderBrowserDialog1.SelectedPath

            End Select
        End If

        ' This runs even when the dialog is cancelled, so the list is rebuilt from the unchanged
        ' txtFolder and its selection is cleared.
        Call Loadfilesintolist(False)
        ' ParseFile is called right after the list is loaded with SelectDefault False, so at this
        ' point no file is selected.
        Call ParseFile()

    End Sub

#End Region

#Region "  Form Internal Functions"


    ''' <summary>
    ''' Rebuilds lstFiles from the folder in txtFolder using the file pattern for the current import
    ''' type; SelectDefault True selects the first file when there is one.
    ''' </summary>
    Public Sub Loadfilesintolist(ByVal SelectDefault As Boolean)
        ' Loads the files that show up when clicking folder browse

        Dim FileListing() As IO.FileInfo = Nothing

        lstFiles.Items.Clear()

        Try

            ' An empty or invalid path makes DirectoryInfo throw, and a missing folder makes
            ' GetFiles throw; both reach the empty Catch and leave the list cleared.
            Dim txtDirectoryInfo As New IO.DirectoryInfo(txtFolder.Text)

            ' GIS has no case here, so FileListing stays Nothing; the For Each below then throws,
            ' the Catch swallows it and the list stays empty.
            Select Case FormUsage
                Case FormUsageEnum.FormUsageENumCNF
                    FileListing = txtDirectoryInfo.GetFiles("*.cii")

                Case FormUsageEnum.FormUsageENumPCF
                    FileListing = txtDirectoryInfo.GetFiles("*.pcf")
                Case FormUsageEnum.FormUsageENumEPA
                    FileListing = txtDirectoryInfo.GetFiles("*.inp")
            End Select


            For Each tmpFileInfo As IO.FileInfo In FileListing

                ' The items are FileInfo objects, not strings, so code reading
                ' lstFiles.SelectedItem gets a FileInfo.
                lstFiles.Items.Add(tmpFileInfo)

            Next

            ' Index -1 clears the selection; it is used both for an empty list and whenever
            ' SelectDefault is False.
            If SelectDefault Then
                If lstFiles.Items.Count > 0 Then
                    lstFiles.SelectedIndex = 0
                Else
                    lstFiles.SelectedIndex = -1
                End If
            Else
                lstFiles.SelectedIndex = -1
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
