Option Explicit On
Option Strict On

Imports MatLibArrow6.MatLib
Imports System.Collections.Generic

Friend Class GISMainUserControl
    Dim _EGISWrapperPipes As EGISWrapper
    Dim _EGISWrapperJunctions As EGISWrapper
    Dim _PipesLoaded As Boolean = False
    Dim _JunctionsLoaded As Boolean = False
    Dim _scaledShapeList As List(Of ShapeData)

    Private Sub ButtonLoadPipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadPipes.Click
        LoadButtonClicked(sender, e)
    End Sub

    Private Sub ButtonLoadJunctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadJunctions.Click
        LoadButtonClicked(sender, e)
    End Sub

    Private Sub LoadButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' type comes from sender.ToString, which for a Button includes its Text, so a caption
        ' other than "Load Pipes" or "Load Junctions" leaves type unset and neither Select Case
        ' below matches.
        Dim type As String


        'OPEN OPENFILEDIALOG TO USER

        Dim MyOpenFileDialog As New OpenFileDialog()
        Dim result As DialogResult

        MyOpenFileDialog.Filter = "*.shp|*.shp"

        'DETERMINE IF PIPES OR JUNCTIONS BUTTON WAS CLICKED
        If sender.ToString.IndexOf("Load Pipes") <> -1 Then
            type = "pipe"
        ElseIf sender.ToString.IndexOf("Load Junctions") <> -1 Then
            type = "junction"
        End If

        'CHANGE MyOPenFileDialog.Title BASED ON TYPE
        Select Case type
            Case "pipe"
                MyOpenFileDialog.Title = "Load Pipes"
            Case "junction"
                MyOpenFileDialog.Title = "Load Junctions"
        End Select

        'DO WHILE LOOP THAT WILL LOOP UNTIL OKAY FILE IS CHOSEN for some filereading error that I can't track
        Dim OkayToContinue As Boolean = True
        Dim MyEGISWrapper As EGISWrapper

        ' Reopens the dialog until the chosen file processes without error; each failure shows its
        ' message first.
        Do
            OkayToContinue = True
            'SHOW OPENFILEDIALOG
            result = MyOpenFileDialog.ShowDialog(Me)

            If result = Windows.Forms.DialogResult.OK Then

                'SET MYEGISWRAPPER = NEW EGISWRAPPER
                MyEGISWrapper = New EGISWrapper(MyOpenFileDialog.FileName)

                'PROCESS SHAPE FILE....IF THERE IS AN ERROR, DISPLAY IT IN A MSGBOX AND X OUT OUT ALL AND DON'T DO ANYTHING
                Dim MyErrorString As String
                MyErrorString = ""

                If MyEGISWrapper.ProcessShapeFile(MyErrorString) = False Then
                    MsgBox(MyErrorString)
                    OkayToContinue = False
                End If

            Else
                ' Cancelling leaves the previously loaded wrapper, label and flags as they were.
                Exit Sub
            End If

        Loop Until OkayToContinue = True

        Select Case type
            Case "pipe"
                _EGISWrapperPipes = MyEGISWrapper
                LabelPipeFilePath.Text = "File: " & MyOpenFileDialog.FileName
                GISSelectLabelsForm.Text = "Select Pipe Information"
                GISSelectLabelsForm.GisLabelsUserControl1.PrepareDisplayData("pipe", _EGISWrapperPipes)
            Case "junction"
                _EGISWrapperJunctions = MyEGISWrapper
                LabelJunctionFilePath.Text = "File: " & MyOpenFileDialog.FileName
                GISSelectLabelsForm.Text = "Select Junction Information"
                GISSelectLabelsForm.GisLabelsUserControl1.PrepareDisplayData("junction", _EGISWrapperJunctions)
        End Select

        ' ShowDialog is modal, so ReadyToScale runs only after the labels form closes.
        GISSelectLabelsForm.ShowDialog()
        ReadyToScale()
    End Sub

    ''' <summary>
    ''' The loaded flags are set only here, so Commit stays disabled until this has run for both
    ''' "pipe" and "junction".
    ''' </summary>
    Public Sub ContinueProcessingFromGISSelectLabelsUserControl(ByVal SenderString As String)

        Select Case SenderString
            Case "pipe"
                'SET BOOLEAN VARIABLE _PipesLoaded = TRUE
                _PipesLoaded = True

                'SHOW _EGISWrapperPipes DATA ON UserControl
                GisFileScalingUserControlPipes.PrepareDisplayData(_EGISWrapperPipes)

            Case "junction"
                'SET BOOLEAN VARIABLE _JunctionsLoaded = TRUE
                _JunctionsLoaded = True

                'SHOW _EGISWrapperJunctions DATA ON UserControl
                GisFileScalingUserControlJunctions.PrepareDisplayData(_EGISWrapperJunctions)

        End Select

        ReadyToScale()

    End Sub

    ''' <summary>
    ''' ClearComponents disables the button and resets both flags, so after a reset both files must
    ''' be loaded again before Commit is enabled.
    ''' </summary>
    Private Sub ReadyToScale()
        'IF _PipesLoaded = TRUE And _JunctionsLoaded = TRUE
        If (_PipesLoaded = True) And (_JunctionsLoaded = True) Then
            'ENABLE COMMIT BUTTON
            CommitScalingButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Nothing is committed unless a unit is chosen in both controls and the grid point and scale
    ''' texts are numeric; CDbl parses them with the current culture.
    ''' </summary>
    Private Sub CommitScalingButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommitScalingButton.Click
        If GisFileScalingUserControlPipes.RENVEVIAComboBoxSelectedUnits.SelectedItem Is Nothing OrElse GisFileScalingUserControlJunctions.RENVEVIAComboBoxSelectedUnits.SelectedItem Is Nothing Then
            MsgBox("Select units for both files.")
            Exit Sub
        End If
        If Not (IsNumeric(GisFileScalingUserControlPipes.TXTBoxUserGridPoints.Text) AndAlso IsNumeric(GisFileScalingUserControlPipes.TXTBoxUserScale.Text) AndAlso IsNumeric(GisFileScalingUserControlJunctions.TXTBoxUserGridPoints.Text) AndAlso IsNumeric(GisFileScalingUserControlJunctions.TXTBoxUserScale.Text)) Then
            MsgBox("Enter numeric grid point and scale values for both files.")
            Exit Sub
        End If

        'SET SELECTED UNITS FROM EACH SCALING CONTROL
        _EGISWrapperPipes.SelectedUnits = GisFileScalingUserControlPipes.RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString
        _EGISWrapperJunctions.SelectedUnits = GisFileScalingUserControlJunctions.RENVEVIAComboBoxSelectedUnits.SelectedItem.ToString

        'SCALE LENGTHS USING GRID POINTS AND SCALE
        _EGISWrapperPipes.ScalePipeLengths(CDbl(GisFileScalingUserControlPipes.TXTBoxUserGridPoints.Text), CDbl(GisFileScalingUserControlPipes.TXTBoxUserScale.Text))
        _EGISWrapperJunctions.ScalePipeLengths(CDbl(GisFileScalingUserControlJunctions.TXTBoxUserGridPoints.Text), CDbl(GisFileScalingUserControlJunctions.TXTBoxUserScale.Text))

        ' Resets only the display; _EGISWrapperPipes and _EGISWrapperJunctions are not cleared.
        ClearComponents()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ClearComponents()
        GISScalingForm.Close()
    End Sub

    Private Sub ClearComponents()
        'THIS SUB SHOULD RESET ALL COMPONENTS ON THE FORM WHEN LOADED OR CALLED
        LabelPipeFilePath.Text = "No file selected."
        LabelJunctionFilePath.Text = "No file selected."
        CommitScalingButton.Enabled = False
        _PipesLoaded = False
        _JunctionsLoaded = False
        GisFileScalingUserControlPipes.ClearComponents()
        GisFileScalingUserControlJunctions.ClearComponents()
    End Sub

    Private Sub GISMainUserControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Replaces the designer placeholder texts "Label1" and "Label2" before the control is
        ' shown.
        ClearComponents()
    End Sub
End Class
