Partial Friend Class CJctControlValve

    ''' <summary>
    ''' Index of the control valve maximum-cost group this valve belongs to for a cost type, or 0
    ''' when it belongs to none (the same lookup CJctPump makes with the pump group types).
    ''' </summary>
    Friend Function GetMaxCostGroupIndex(ByVal LocalCostType As optobjCostTypeEnum) As Integer
        Dim LocalGroupName As String

        Try
            GetMaxCostGroupIndex = 0

            LocalGroupName = JctObj(ParentJctIndex).GetMaxCostGroup(LocalCostType)

            'filter any blank names or name of none
            If EmptyString(LocalGroupName) = False Then
                Select Case LocalCostType
                    Case optobjCostTypeEnum.optobjCostTypeMaterial
                        GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    Case optobjCostTypeEnum.optobjCostTypeInstallation
                        GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    Case optobjCostTypeEnum.optobjCostTypeMaintenance
                        GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End Select
            End If
        Catch ex As Exception
            GetMaxCostGroupIndex = 0
        End Try
    End Function

End Class
