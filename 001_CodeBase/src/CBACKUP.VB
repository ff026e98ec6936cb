Option Strict Off
Option Explicit On

Friend Class CBackup

    Dim backMaxPipeIndex As Integer
    Dim backMaxJctIndex As Integer

    Dim backPipeObj() As CPipe
    Dim backJctObj() As CJctCommon


    Public Sub SaveObjects(ByRef backupType As backupEnum)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case backupType

            Case backupEnum.backupPipes

                SavePipes()

            Case backupEnum.backupJunctions

                SaveJunctions()

            Case backupEnum.backupPipesAndJunctions

                SavePipes()
                SaveJunctions()
        End Select

    End Sub

    Public Sub RestoreObjects(ByRef backupType As backupEnum)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case backupType

            Case backupEnum.backupPipes

                RestorePipes()

            Case backupEnum.backupJunctions

                RestoreJunctions()

            Case backupEnum.backupPipesAndJunctions

                RestorePipes()
                RestoreJunctions()

        End Select

        ReleaseObjects(backupType)

    End Sub

    Public Sub ReleaseObjects(ByRef backupType As backupEnum)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case backupType

            Case backupEnum.backupPipes

                ReleasePipes()

            Case backupEnum.backupJunctions

                ReleaseJunctions()

            Case backupEnum.backupPipesAndJunctions

                ReleasePipes()
                ReleaseJunctions()

        End Select

    End Sub

    Private Sub SavePipes()

        Dim PipeInd As Integer

        backMaxPipeIndex = MaxPipeIndex

        ReDim backPipeObj(backMaxPipeIndex)
        For PipeInd = 1 To backMaxPipeIndex
            backPipeObj(PipeInd) = New CPipe()
            backPipeObj(PipeInd).ThisIsATempObj = True
            backPipeObj(PipeInd).CopyMeFrom(PipeObj(PipeInd), 2)
        Next PipeInd

    End Sub

    Private Sub SaveJunctions()

        Dim JctInd As Integer

        backMaxJctIndex = MaxJctIndex

        ReDim backJctObj(backMaxJctIndex)
        For JctInd = 1 To backMaxJctIndex
            backJctObj(JctInd) = New CJctCommon()
            backJctObj(JctInd).ThisIsATempObj = True
            backJctObj(JctInd).InitializeJctType(JctObj(JctInd).JctType)
            backJctObj(JctInd).CopyMeFrom(JctObj(JctInd), 2)
        Next JctInd

    End Sub

    Private Sub RestorePipes()

        Dim PipeInd As Integer

        For PipeInd = 1 To backMaxPipeIndex
            PipeObj(PipeInd).CopyMeFrom(backPipeObj(PipeInd), 2)
        Next PipeInd

    End Sub

    Private Sub RestoreJunctions()

        Dim JctInd As Integer
        Dim localColor As System.Drawing.Color
        Dim localIconIndex As Integer
        Dim localRotation As Integer

        For JctInd = 1 To backMaxJctIndex
            JctObj(JctInd).CopyMeFrom(backJctObj(JctInd), 2)

            ' Update the Icon based on the current rotation
            If JctObj(JctInd).WSLabelColor.IsEmpty Then
                localColor = COMPDATA.ToolboxData(JctObj(JctInd).JctType).UserDefaultColor
            Else
                localColor = JctObj(JctInd).WSLabelColor
            End If
            localRotation = JctObj(JctInd).IconRotation
            If localRotation < 0 Then
                localRotation = COMPDATA.ToolboxData(JctObj(JctInd).JctType).UserDefaultRotation
            End If
            localIconIndex = JctObj(JctInd).IconIndex
            If localIconIndex < 0 Then
                localIconIndex = COMPDATA.ToolboxData(JctObj(JctInd).JctType).UserDefaultIcon
            End If
            JctObj(JctInd).GoJunction.Image.Image = GetJunctionIcon(JctObj(JctInd).JctType, localIconIndex, localRotation, localColor)

        Next JctInd

    End Sub

    Private Sub ReleasePipes()

        Dim PipeInd As Integer


        If EXE_Mode Then
            On Error Resume Next
        End If

        For PipeInd = 1 To backMaxPipeIndex
            backPipeObj(PipeInd) = Nothing
        Next PipeInd
        backPipeObj = Nothing
        backMaxPipeIndex = 0

    End Sub

    Private Sub ReleaseJunctions()

        Dim JctInd As Integer


        If EXE_Mode Then
            On Error Resume Next
        End If

        For JctInd = 1 To backMaxJctIndex
            backJctObj(JctInd) = Nothing
        Next JctInd
        backJctObj = Nothing
        backMaxJctIndex = 0

    End Sub
End Class
