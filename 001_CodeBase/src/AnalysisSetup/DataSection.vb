Option Strict Off
Option Explicit On

Imports System.Text

Namespace AnalysisSetup

    ''' <summary>
    ''' The analysis setup sections. The data classes loop over a group's sections by value
    ''' (PipeSectioning to 16, SimulationDuration to 21, PFA_PulseSetup to PFA_PDPumpSettings), so
    ''' each group's values are consecutive. ALL_SECTIONS_IN_GROUP lies outside every group.
    ''' </summary>
    Friend Enum Section
        ALL_SECTIONS_IN_GROUP = -1

        'Pipe sectioning group
        PipeSectioning = 14
        OutputStations = 15
        OutputJunctions = 16

        'Transient group
        SimulationDuration = 17
        Cavitation = 18
        TransientFriction = 19
        TransientSolverInitiation = 20
        TransientCheckpoint = 21

        'Goal seek and control group
        GSC_Variables = 22
        GSC_Goals = 23
        GSC_NumericalControls = 24

        'Pulsation group
        PFA_PulseSetup = 25
        PFA_PDPumpSettings = 26
    End Enum

    ''' <summary>
    ''' How far a section of the analysis setup is defined.
    ''' </summary>
    Friend Enum Status
        Undefined
        Defined
        OptionalDefault
        OptionalUserDefined
    End Enum

    ''' <summary>
    ''' Base of the analysis setup data classes. Each holds a working copy of one group of settings,
    ''' compares it with another copy and writes it back to the global data.
    ''' </summary>
    Friend MustInherit Class DataSection

        Friend MustOverride Sub CopyMeFrom(ByVal DataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
        Friend MustOverride Function IsEquivalentTo(ByVal DataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Boolean
        Friend MustOverride Function GetMyDifferencesListRelativeTo(ByVal DataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As StringBuilder
        Friend MustOverride Sub TransferDataToExternalObjects(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
        Friend MustOverride Function Status(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Status

        ''' <summary>
        ''' One line of a differences list: the input's name, the compared-in value and this
        ''' instance's value.
        ''' </summary>
        Protected Shared Function GetDifferenceStringForInput(ByVal InputName As String, ByVal OtherValue As Object, ByVal MyValue As Object) As String
            Return InputName & ": " & CStr(OtherValue) & " -> " & CStr(MyValue)
        End Function

        ''' <summary>
        ''' A section belongs to the running application only when its module is enabled: goal
        ''' seek and control (GSC_*) and pulsation (PFA_*). The other sections always belong.
        ''' </summary>
        Protected Shared Function IsAnalysisSetupSectionValidForApp(ByVal ThisSection As Section) As Boolean
            Select Case ThisSection
                Case Section.GSC_Variables, Section.GSC_Goals, Section.GSC_NumericalControls
                    Return GSCEnabled
                Case Section.PFA_PulseSetup, Section.PFA_PDPumpSettings
                    Return PFAEnabled
                Case Section.PipeSectioning, Section.OutputStations, Section.OutputJunctions,
                     Section.SimulationDuration, Section.Cavitation, Section.TransientFriction,
                     Section.TransientSolverInitiation, Section.TransientCheckpoint
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Brings the main window's checklist up to date with the model data.
    ''' </summary>
    Friend Class DataComplete

        ''' <summary>
        ''' Sets the system properties item from the project fluids and the pipes and junctions
        ''' item from every object's defined state.
        ''' </summary>
        Friend Sub UpdateChecklistStatus()
            FORMMDI(ChecklistEnum.checkListSystemProperties) = IsFluidAllDefined()
            Dim AllObjects As Integer = 0
            ComponentData.SetModelDefinedStatus(AllObjects, True)
        End Sub

    End Class

End Namespace
