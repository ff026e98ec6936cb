' Holds shared junction-editing helpers: the final step after a junction's specification is
' edited, a mapping from worksheet junction icon sizes to list indexes, the choice of equation
' image for a curve-fit type, a notes marker on docking tabs, and a font check. DoFinalJctSpecXfer
' works on the junction object at the given index in GlobalMod.JctObj. It pushes the junction's
' defined state into the model-wide status flags and, when GraphicsChange is set, into the
' junction's labels. LoadEqnImage only writes to the PictureBox it is given, picking a resource
' image from the curve type plus the independent and dependent parameter indexes.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module JUNCTION

#Region "  Final Xfer -------------------------------------------------------------------------"

    ''' <summary>
    ''' Run after a junction's specification has been transferred. It applies change effects,
    ''' refreshes raw-data references, and then recomputes the defined status, labels and model
    ''' flags from the junction's current state.
    ''' </summary>
    Public Sub DoFinalJctSpecXfer(ByRef JctIndex As Integer)

        ' Errors are skipped only in EXE mode, so later steps still run if an earlier call fails;
        ' otherwise errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim JctObj As CJctCommon
        Dim JctStatus As Integer
        '-----------------------------------------------------------------------------------
        JctObj = GlobalMod.JctObj(JctIndex)

        ' Both tests are always evaluated because VB's And does not short-circuit. The change
        ' effect runs only for a junction with a special condition other than -1, a type other
        ' than 11, and a nonzero ModelStatus.
        If ((JctObj.SpecialCondition <> -1) And (JctObj.JctType <> 11)) Then
            If JctObj.ModelStatus <> 0 Then
                JctChangeEffect(JctIndex, True)
            End If
        End If


        'Update reference if changed
        If (JctObj.RawDataFileName <> "None") And (JctIndex <> 0) Then
            ' Index 0 and the literal "None" file name are excluded, so only a real junction with
            ' an attached raw data file refreshes its references.
            JctObj.UpdateRawDataRefs()
        End If

        'Update the object status of the junction and the status flags.
        JctStatus = JctObj.IsJctDefined(False, True)
        ' Not on an Integer is bitwise. A status of -1 (True) becomes 0 and 0 becomes -1, so the
        ' model is flagged as changed when the junction is not defined.
        ModelChangeEffect(Not JctStatus, False, False)
        ' Label text, the diagram label and the model status are refreshed only when
        ' GraphicsChange is set. RefreshObjectStatus below runs in every case.
        If GraphicsChange Then
            JctObj.UpdateJctLabel(True)
            UpdateObjectLabel(JctObj.GoJunction)
            SetModelStatus(False, False, True)

            ' The FORMMDI(3) flag is recomputed across all objects only when this junction is
            ' defined and the flag is currently off. Otherwise the flag is left as it was.
            If JctStatus And Not FORMMDI(3) Then
                FORMMDI(3) = AreAllObjDefined()
            End If
        End If

        ' Status display is refreshed last, after every flag above has been updated.
        RefreshObjectStatus()
        '-----------------------------------------------------------------------------------
        JctObj = Nothing
    End Sub

#End Region


#Region "   WorkSheet Jct Icon "
    ''' <summary>
    ''' Converts an icon size in percent to its list position: 150→0, 200→1, 100→2, 75→3, 50→4,
    ''' 25→5.
    ''' </summary>
    Public Function GetWSJctIconSizeIndex(ByRef JunctionIconSize As Integer) As Integer
        ' A size not listed here leaves the Select without a Return, so the function yields
        ' Integer's default 0, the same index as 150.
        Select Case JunctionIconSize
            Case Is = 100
                Return 2
            Case Is = 75
                Return 3
            Case Is = 50
                Return 4
            Case Is = 25
                Return 5
            Case Is = 150
                Return 0
            Case Is = 200
                Return 1
        End Select

    End Function
#End Region

#Region "PUMP--Load Equation Image--------------------------------------------------------------------------------------------"
    ''' <summary>
    ''' The control is made visible, then curvetype, IndParameter and DepParameter select one
    ''' resource image. For example, Polynomial with IndParameter 1 and DepParameter 4 shows
    ''' eqEFF_M. A combination with no matching case leaves the previously shown image in place.
    ''' </summary>
    Public Sub LoadEqnImage(ByRef IndParameter As Integer, ByRef DepParameter As Integer, _
    ByRef curvetype As Object, ByRef CurveOrder As Integer, _
    ByRef ResizeImage As Boolean, ByRef FormImageCtrl As PictureBox)
        '-----------------------------------------------------
        ' Purpose: Load Equation Image for the selected Curve Type.
        '
        ' Inputs: The type of available equations. , Available equation Index.
        ' Outputs: Equation image on the picture box
        '
        ' Calls: WriteLog
        '---------------------------w-------------------------

        Err.Clear()     'clear exceptions
        '-----------------------------------------------------
        'Set Text String
        FormImageCtrl.Visible = True

        ' curvetype is an Object compared against enum members, which relies on Option Strict Off
        ' for the conversion.
        Select Case curvetype
            ' Special valves have no equation image, so the control is hidden again right after
            ' being shown.
            Case curvefittypeEnums.curvefittypeSpecialValve ' special valve 
                FormImageCtrl.Visible = False

            Case curvefittypeEnums.curvefittypeNPSHVarSpeed ' variable speed pump
                ' Only the dependent parameter matters for this curve type. Values other than 0
                ' and 1 are logged and the image is left unchanged.
                Select Case DepParameter
                    Case 0
                        FormImageCtrl.Image = My.Resources.eqNPSHR_N
                    Case 1
                        FormImageCtrl.Image = My.Resources.eqNPSPR_N
                    Case Else
                        WriteLog()
                End Select

            ' Here the image depends only on the independent parameter. An index outside 0–3
            ' changes nothing and is not logged.
            Case curvefittypeEnums.curvefittypeVariableK ' variable K curve type
                Select Case IndParameter
                    Case 0
                        FormImageCtrl.Image = My.Resources.eqK_Q
                    Case 1
                        FormImageCtrl.Image = My.Resources.eqK_M
                    Case 2
                        FormImageCtrl.Image = My.Resources.eqK_V
                    Case 3
                        FormImageCtrl.Image = My.Resources.eqK_R
                End Select

                '----------------
            Case curvefittypeEnums.curvefittypePolynomial ' normal polynomial curve type
                ' IndParameter picks the flow basis (Q, M, V or R per the case comments). Q and M
                ' accept dependent indexes 0–6, while V and R have images only for 0 and 1.
                Select Case IndParameter
                    Case 0 ' As Q
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_Q
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_Q
                            Case 2
                                FormImageCtrl.Image = My.Resources.eqNPSH_Q
                            Case 3
                                FormImageCtrl.Image = My.Resources.eqNPSP_Q
                            Case 4
                                FormImageCtrl.Image = My.Resources.eqEFF_Q
                            ' Dependent index 5 has no image, so the picture keeps whatever it
                            ' showed before, and nothing is logged.
                            Case 5

                            Case 6
                                FormImageCtrl.Image = My.Resources.eqQR_Q
                            Case Else
                                WriteLog()
                        End Select
                    Case 1 ' As M
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_M
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_M
                            Case 2
                                FormImageCtrl.Image = My.Resources.eqNPSH_M
                            Case 3
                                FormImageCtrl.Image = My.Resources.eqNPSP_M
                            Case 4
                                FormImageCtrl.Image = My.Resources.eqEFF_M
                            Case 5

                            Case 6
                                FormImageCtrl.Image = My.Resources.eqQR_M
                            Case Else
                                WriteLog()
                        End Select
                    Case 2 ' As V
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_V
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_V

                        End Select
                    Case 3 ' As R
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqDH_R
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqDP_R

                        End Select
                End Select

                '---------------
            Case curvefittypeEnums.curvefittypeXYInterpolation ' X-Y Interpolation
                ' DepParameter is tested first here. Values 4 and 5 choose between the two CV
                ' images by IndParameter 0 or 1, and every other value falls to the table grouped
                ' by IndParameter.
                Select Case DepParameter
                    Case 4
                        Select Case IndParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqXY_CV_H
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqXY_CV_P


                            Case Else
                                WriteLog()
                        End Select
                    Case 5
                        Select Case IndParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqXY_CV_H
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqXY_CV_P
                            Case Else
                                WriteLog()
                        End Select
                    Case Else
                        ' This mirrors the polynomial table using the XY image set. Index 6 reuses
                        ' the polynomial eqQR images.
                        Select Case IndParameter '<- variable Types are grouped
                            Case 0
                                Select Case DepParameter
                                    Case 0
                                        FormImageCtrl.Image = My.Resources.eqXY_DH_Q
                                    Case 1
                                        FormImageCtrl.Image = My.Resources.eqXY_DP_Q
                                    Case 2
                                        FormImageCtrl.Image = My.Resources.eqXY_NPSH_Q
                                    Case 3
                                        FormImageCtrl.Image = My.Resources.eqXY_NPSP_Q
                                    Case 4
                                        FormImageCtrl.Image = My.Resources.eqXY_EFF_Q
                                    Case 5

                                    Case 6
                                        FormImageCtrl.Image = My.Resources.eqQR_Q
                                    Case Else
                                        WriteLog()
                                End Select
                            Case 1
                                Select Case DepParameter
                                    Case 0
                                        FormImageCtrl.Image = My.Resources.eqXY_DH_M
                                    Case 1
                                        FormImageCtrl.Image = My.Resources.eqXY_DP_M
                                    Case 2
                                        FormImageCtrl.Image = My.Resources.eqXY_NPSH_M
                                    Case 3
                                        FormImageCtrl.Image = My.Resources.eqXY_NPSP_M
                                    Case 4
                                        FormImageCtrl.Image = My.Resources.eqXY_EFF_M
                                    Case 5

                                    Case 6
                                        FormImageCtrl.Image = My.Resources.eqQR_M
                                    Case Else
                                        WriteLog()
                                End Select
                            Case 2
                                Select Case DepParameter
                                    Case 0
                                        FormImageCtrl.Image = My.Resources.eqXY_DH_V
                                    Case 1
                                        FormImageCtrl.Image = My.Resources.eqXY_DP_V

                                End Select
                            Case 3
                                Select Case DepParameter
                                    Case 0
                                        FormImageCtrl.Image = My.Resources.eqXY_DH_R
                                    Case 1
                                        FormImageCtrl.Image = My.Resources.eqXY_DP_R
                                End Select
                        End Select
                End Select


                'end of equation Codes-------------------------------------
            Case curvefittypeEnums.curvefittypePolynomialFluid ' physical properties
                ' IndParameter 0 selects the five property images for the first basis (dependent
                ' 0–4). Indexes 1 and 2 share the same two images.
                Select Case IndParameter
                    Case 0
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqRHO_T
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqMU_T
                            Case 2
                                FormImageCtrl.Image = My.Resources.eqCP_T
                            Case 3
                                FormImageCtrl.Image = My.Resources.eqK_T
                            Case 4
                                FormImageCtrl.Image = My.Resources.eqPV_T
                            Case Else
                                WriteLog()
                        End Select

                    ' Indexes 1 and 2 map to identical images, so both bases display eqRHO_S or
                    ' eqMu_s.
                    Case 1
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqRHO_S
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqMu_s
                        End Select
                    Case 2
                        Select Case DepParameter
                            Case 0
                                FormImageCtrl.Image = My.Resources.eqRHO_S
                            Case 1
                                FormImageCtrl.Image = My.Resources.eqMu_s
                        End Select
                End Select
                '---------------
        End Select

    End Sub
#End Region

    ''' <summary>
    ''' Trims the tab caption and uses the tab icon as a marker for whether notes text is present.
    ''' </summary>
    Public Sub CheckNotesOnTab(ByRef Tab1 As C1.Win.C1Command.C1DockingTabPage, ByRef NotesText As String)

        With Tab1
            .Text = Trim(Tab1.Text)
            ' Len of an empty or Nothing string is 0, so either case clears the icon with -1. Any
            ' text sets icon 7 from the tab's image list.
            If Len(NotesText) > 0 Then
                .ImageIndex = 7
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub

    Public Function FontExists(ByRef LocalFontName As String) As Boolean
        '---------------------------------------------------------------------------------------
        ' Purpose: report if this font is present on computer, dont change selection if not 
        '          because absent font will revert machine to default font.
        '
        ' Inputs: Font name
        ' Outputs: boolean answer (present/absent)
        '
        ' Called By: Change Font routines
        '---------------------------------------------------------------------------------------
        Err.Clear()
        ' The result comes from Err.Number read directly after Err.Clear, and is returned by
        ' assigning to the function name.
        If Err.Number = 0 Then FontExists = True Else FontExists = False

    End Function
End Module
