' Maps one API parameter request onto the in-memory pipe and junction model and fills the caller's
' parameter record with a display name, a data type, a change-parameter equivalent, value text and
' units. APIMapAndGetParameterData is the only routine. It first marks the record as an error when
' the object is incompatible, then branches on ParamInfo.ID. Solver results such as flow, mass
' flow and temperatures are handed to APIGetOutputParamValue. Input settings are read directly
' from the shared PipeObj and JctObj arrays at ObjInfo.Index, with names and units from
' GetChangeParamText and GetParameterUnits. Fields that the object's current configuration does
' not use come back as "N/A", and a last step makes sure Name is never left empty.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.XtraPrinting.Native.Navigation
Imports DevExpress.Utils.MVVM.API
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports DevExpress.CodeParser
Imports DevExpress.Utils.Text
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Math
Imports DevExpress.XtraExport
Imports DevExpress.XtraSpreadsheet.Model
Imports System.IO
Imports DevExpress.Pdf.Native
Imports System.Security
Imports DevExpress.Data.Linq
Imports DevExpress.Office.DigitalSignatures
Imports DevExpress.Office.Utils
Imports System.Data.SqlClient

Partial Module ComponentData

    ''' <summary>
    ''' Fills ParamInfo in place, since it is passed ByRef, for the parameter named by ParamInfo.ID
    ''' on the object described by ObjInfo. Nothing is returned; failures show up through ParamError
    ''' and the "ERR" marker strings. ValidObject is the caller's verdict on whether the object and
    ''' the parameter belong together. Every input branch below reads PipeObj or JctObj only inside
    ''' an If ValidObject guard, so an incompatible object never has its index dereferenced in those
    ''' branches.
    ''' </summary>
    Friend Sub APIMapAndGetParameterData(ByRef ParamInfo As FileIO_Mod.APIParameterInfo, ByVal ObjInfo As FileIO_Mod.APIObjectInfo, ByVal ValidObject As Boolean)

        'Put this in a subroutine so that we can share the AddCondition routine with older systems as well
        'Access the ParamInfo.ID Property, which identifies the parameter (by APIParm enumerator) for which we want information
        'Load up lots of stuff in the ParamInfo Member

        'First check to see if the Object and the Parameter are compatible before proceeding
        If ValidObject = False Then
            ' There is no early exit. After these markers the Select Case below still runs, and
            ' most branches overwrite DataType with "Single" and set Name, while Value and Units
            ' stay "ERR" because their reads are guarded. Example: REFP_PIPE_LENGTH with
            ' ValidObject False ends with DataType "Single", the pipe-length name, Value "ERR",
            ' Units "ERR", and this ParamError still set.
            ParamInfo.ParamError = "This parameter is not compatible with the given Object Type"
            ' DataType is only a marker string here, and most branches replace it with "Single"
            ' regardless of the outcome. Callers should check ParamError or the Value text, not
            ' DataType alone, to detect an incompatible object.
            ParamInfo.DataType = "ERR"
            ParamInfo.Value = "ERR"
            ParamInfo.Units = "ERR"
        End If

        ' Dispatches on the requested parameter. Many Case lines list a pipe ID together with its
        ' REFP_JCT_PIPE_ counterpart, and both IDs read PipeObj at ObjInfo.Index, so for either
        ' one the index must address the pipe array. IDs not listed anywhere fall through to the
        ' Case Else at the end.
        Select Case ParamInfo.ID
            'Check out data provided by AFTAPI Help file for parameters.  Descriptions acquired from StatVars.xls
            'ESTABLISH INFO APPROPRIATE FOR ALL PIPE and JUNCTION PARAMETERS

            Case FileIO_Mod.APIParameterEnums.REFP_FLOW_RATE_AVG
                ' Output results do not read the model arrays here. APIGetOutputParamValue
                ' receives ValidObject and the chosen output enumerator and is left to fill Value
                ' and Units. That is why this branch has no ValidObject guard of its own and does
                ' not touch Value or Units directly.
                ParamInfo.DataType = "Single"
                ' Solver outputs record prmNothingSelected as their change-parameter equivalent,
                ' unlike the input branches further down, which each record a specific change
                ' parameter.
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmNothingSelected
                ' IIf evaluates both of its arguments and returns Object. Only the suffix choice
                ' matters here: a Junction gets " Through Jct" appended, giving "Volumetric Flow
                ' Rate Through Jct", and any other object type gets the bare name.
                ParamInfo.Name = "Volumetric Flow Rate" & _
                    IIf(ObjInfo.Type = AFTAPI.ObjectType.Junction, " Through Jct", "")
                ' The output enumerator is picked by object type. Pipe maps to the pipe
                ' average-flow output, and every other type maps to the junction through-flow
                ' output. The IIf result is an Object, accepted without an explicit cast because
                ' Option Strict is Off. "ft3/sec" is passed as the units argument.
                APIGetOutputParamValue(ParamInfo, ObjInfo, ValidObject, _
                                       IIf(ObjInfo.Type = AFTAPI.ObjectType.Pipe, PipeOutputParameters.OUT_PIPE_Q_AVG, _
                                           JctOutputParameters.OUT_JCT_Q_THRU), "ft3/sec")


            ' Same pattern as the volumetric case, using the mass-flow outputs and "lbm/sec". A
            ' junction request is named "Mass Flow Rate Through Jct", and a pipe request is named
            ' "Mass Flow Rate".
            Case FileIO_Mod.APIParameterEnums.REFP_MASS_RATE_AVG
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmNothingSelected
                ParamInfo.Name = "Mass Flow Rate" & _
                IIf(ObjInfo.Type = AFTAPI.ObjectType.Junction, " Through Jct", "")
                ' The pipe test comes first: only ObjectType.Pipe selects OUT_PIPE_MDOT, and any
                ' other type, not just Junction, receives the junction through-mass output.
                APIGetOutputParamValue(ParamInfo, ObjInfo, ValidObject, _
                                       IIf(ObjInfo.Type = AFTAPI.ObjectType.Pipe, PipeOutputParameters.OUT_PIPE_MDOT, _
                                           JctOutputParameters.OUT_JCT_M_THRU), "lbm/sec")


            ' Inlet and outlet temperatures share this branch. The ID is tested again below, once
            ' to pick "Inlet" or "Outlet" for the name and once to pick the inlet or outlet output
            ' enumerator.
            Case FileIO_Mod.APIParameterEnums.REFP_TEMPERATURE_IN, FileIO_Mod.APIParameterEnums.REFP_TEMPERATURE_OUT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmNothingSelected
                ' If() with three arguments is the short-circuiting ternary operator and returns a
                ' String, unlike the IIf calls used elsewhere in this branch. Example:
                ' REFP_TEMPERATURE_OUT gives "Temperature Outlet".
                ParamInfo.Name = "Temperature " & If(ParamInfo.ID = FileIO_Mod.APIParameterEnums.REFP_TEMPERATURE_IN, "Inlet", "Outlet")
                ' Temperature results exist only when heat transfer is modeled, so
                ' IsHeatTransferModeled() is checked before any output lookup. This check runs
                ' whether or not the object is valid, so its error text can replace the
                ' incompatibility message set at the top.
                If IsHeatTransferModeled() Then
                    If ParamInfo.ID = FileIO_Mod.APIParameterEnums.REFP_TEMPERATURE_IN Then
                        ' Inlet request: a pipe maps to OUT_PIPE_TO_IN and any other object type
                        ' to OUT_JCT_TO_IN. "deg. R" is passed as the units argument, the same for
                        ' both object types.
                        APIGetOutputParamValue(ParamInfo, ObjInfo, ValidObject, _
                             IIf(ObjInfo.Type = AFTAPI.ObjectType.Pipe, PipeOutputParameters.OUT_PIPE_TO_IN, JctOutputParameters.OUT_JCT_TO_IN), "deg. R")
                    Else
                        ' Outlet request, mirroring the inlet call, with OUT_PIPE_TO_OUT for pipes
                        ' and OUT_JCT_TO_OUT otherwise.
                        APIGetOutputParamValue(ParamInfo, ObjInfo, ValidObject, _
                                               IIf(ObjInfo.Type = AFTAPI.ObjectType.Pipe, PipeOutputParameters.OUT_PIPE_TO_OUT, JctOutputParameters.OUT_JCT_TO_OUT), "deg. R")
                    End If
                Else 'If the user asks for temperature when it is not modeled... bail out immediately and give an error
                    ' The message reuses the Name built above, for example "Heat Transfer is not
                    ' modeled - Cannot get Temperature Outlet". DataType is left as "Single" while
                    ' Value and Units become "ERR", so callers must look at ParamError or Value to
                    ' see the failure.
                    ParamInfo.ParamError = "Heat Transfer is not modeled - Cannot get " & ParamInfo.Name
                    ParamInfo.Value = "ERR"
                    ParamInfo.Units = "ERR"
                End If


            ' From here on the input parameters follow one pattern: a fixed DataType, a
            ' change-parameter ID, a display name from GetChangeParamText, then, only for a valid
            ' object, the stored value converted to text and its units. The pipe and junction-pipe
            ' IDs land in the same branch and both read PipeObj.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_LENGTH, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_LENGTH
                ParamInfo.DataType = "Single"
                ' ChangeParamEquivalentID is assigned before Name and Units. Branches that call
                ' GetParameterUnits read this field back, so moving the units line above the
                ' assignment would fetch units for whatever ID the record held on entry.
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeLength
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeLength)
                If ValidObject = True Then
                    ' CStr formats the number with the current culture, so the decimal separator
                    ' in the returned text follows the machine's regional settings. Units come
                    ' from the pipe's own LengthUnits field rather than the units lookup, so they
                    ' name whatever unit the length was stored in.
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).LengthTotal)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).LengthUnits
                End If


            ' Design-factor branch for additional losses. Like the other factor branches below,
            ' the value comes from the pipe record and the units come from the change-parameter
            ' lookup instead of a stored units field.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_DESFAC_ADDLOSS, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_DESFAC_ADDLOSS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFctAddLoss
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFctAddLoss)
                If ValidObject = True Then
                    ' Units are not read from the pipe here. They are fetched by the ID assigned a
                    ' few lines above, so the text is the same for every pipe.
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).DesignFactorLosses)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If

            ' Heat-transfer design factor, handled the same way as the loss design factor: stored
            ' value converted with CStr, units looked up by change-parameter ID.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_DESFAC_HT, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_DESFAC_HT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFctHT
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFctHT)
                If ValidObject = True Then
                    ' DesignFactorHeatTransfer is a separate field from DesignFactorLosses, so the
                    ' two API IDs report independent values for the same pipe.
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).DesignFactorHeatTransfer)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Overall design factor. The value is produced by calling DesignFactor() on the pipe
            ' instead of reading a stored field, so whatever that call computes at request time is
            ' what gets returned.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_DESFAC, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_DESFAC
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFct
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFct)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).DesignFactor())
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If

            ' Special-condition branch for both pipe and junction-pipe IDs. The pipe's
            ' SpecialCondition field is converted to text and paired with looked-up units.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_SPECOND, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_SPECCOND
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeSpecialCond
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeSpecialCond)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).SpecialCondition)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Optimization level for a pipe. The stored flag is an enumerated value, so it is
            ' narrowed to a number before being turned into text.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_OPTLEVEL, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_OPTLEVEL
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeOptLevel
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeOptLevel)
                ' CShort converts OptimizeFlag to its 16-bit integer value, which CStr then writes
                ' as digits, so the caller gets the number rather than a member name. A flag value
                ' outside the Short range would raise an overflow exception at this conversion.
                If ValidObject = True Then
                    'This is a violent cast, but the optimization level output parameter is an enumerator itself
                    'We would want to change OptLevel in the PipeObj to an integer at some point.
                    ParamInfo.Value = CStr(CShort(PipeObj(ObjInfo.Index).OptimizeFlag))
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


                'These Factors are misnamed in AFTAPI.  They are actually scaled by Size
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_SCALING_FACTOR, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_SCALING_FACTOR
                ' The value comes from calling ScalingFactor() on the pipe. Name and Units both
                ' come from lookups keyed by the change-parameter ID assigned on the next line.
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeName
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeName)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).ScalingFactor())
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Pipe name. The name is already text, so it is copied as it is, without CStr, while
            ' Units still go through the change-parameter lookup.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_NAME, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_NAME
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeName
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeName)
                If ValidObject = True Then
                    ParamInfo.Value = PipeObj(ObjInfo.Index).Name
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If

            ' Initial guess flow for the pipe. The value and its units both come from the pipe
            ' record, InitialFlow and InitialFlowUnits, so the returned units match the unit the
            ' guess was entered in.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_INITFLOW, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_INITFLOW
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeInitialGuessFlowrate)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).InitialFlow)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).InitialFlowUnits
                End If

            ' Nominal size. The Size field is assigned straight to Value without CStr, so the
            ' pipe's stored size text is returned unchanged.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_NOMSIZE, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_NOMSIZE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeNominalSizeSet
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeNominalSizeSet)
                If ValidObject = True Then
                    'Added to PipeObj Structure to properly
                    'implement retrieval of short name for pipes.
                    ParamInfo.Value = PipeObj(ObjInfo.Index).Size
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Nominal type. MaterialType is copied as stored, and units are looked up for
            ' prmPipeNominalTypeSet.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_NOMTYPE, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_NOMTYPE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeNominalTypeSet
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeNominalTypeSet)
                If ValidObject = True Then
                    ParamInfo.Value = PipeObj(ObjInfo.Index).MaterialType
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Material. The Material field is returned as stored, with units from the
            ' change-parameter lookup.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_NOMMAT, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_NOMMAT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeMaterial
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeMaterial)
                If ValidObject = True Then
                    ParamInfo.Value = PipeObj(ObjInfo.Index).Material
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' PipeObj(...).ID is a numeric property of the pipe record. It is unrelated to
            ' ParamInfo.ID, which only selects this branch.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_ID, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ID
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeID
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeID)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).ID)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


                'For Rectangular duct
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_DUCT_HEIGHT, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_DUCT_HEIGHT
                ' Non-circular sections keep their two sizes in NonCylinderDimension1 and
                ' NonCylinderDimension2, each with its own units field. For a rectangular duct the
                ' height is dimension 1 and the width, in the next branch, is dimension 2.
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDuctHeight
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDuctHeight)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension1)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).NonCylinderDimension1Units
                End If

            ' Duct width reads slot 2. The same slots are reused by the flow-area, perimeter and
            ' annular branches below, so what a slot holds depends on the pipe's geometry; the API
            ' ID only decides which label is attached.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_DUCT_WIDTH, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_DUCT_WIDTH
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDuctWidth
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDuctWidth)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension2)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).NonCylinderDimension2Units
                End If


            ' Flow area reads dimension slot 1, the same slot the duct-height branch reads, with
            ' that slot's own units.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_BOXAREA, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_BOXAREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeFlowArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeFlowArea)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension1)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).NonCylinderDimension1Units
                End If


            ' Wetted perimeter reads dimension slot 2 with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_PERIMETER, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_PERIMETER
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeWetPerim
                ' Unlike the other pipe branches, Name is a fixed literal and is assigned inside
                ' the ValidObject guard. For an incompatible object Name keeps whatever the caller
                ' passed in, and if that is empty the check at the end turns it into "ERR".
                If ValidObject = True Then
                    ParamInfo.Name = "Wetted Perimeter"  'Change name to Wetted Perimeter 1/30/20
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension2)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).NonCylinderDimension2Units
                End If


            ' Specified loss, taken from the pipe's Losses field, with units looked up by change
            ' parameter.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_KLOSS, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_KLOSS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeSpecifiedLoss
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeSpecifiedLoss)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).Losses)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


                'Trying here to set initial header condition
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_HEADCOND, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_HEADCOND
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeHeadCondition
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeHeadCondition)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).HeadConditionBranch1)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Roughness is reported in the units it was stored with, taken from RoughnessUnits
            ' rather than from the change-parameter lookup.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_ROUGH, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ROUGH
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeRoughnessValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeRoughnessValue)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).Roughness)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).RoughnessUnits
                End If


            ' Heat flux reads the pipe's U value and U_Units field.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_HTFLUX, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_HTFLUX
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeHeatFlux
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeHeatFlux)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).U)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).U_Units
                End If


            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_HTRATE, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_HTRATE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeHeatRate
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeHeatRate)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).U)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).U_Units
                End If


            ' Ambient temperature with its stored units field.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_AMBTEMP, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_AMBTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeAmbTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeAmbTemp)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).AmbientTemperature)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).AmbientTemperatureUnits
                End If


            ' Ambient fluid velocity with its stored units field.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_AMBFLUIDVELOCITY, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_AMBFLUIDVELOCITY
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeAmbVelocity
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeAmbVelocity)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).AmbientFluidVelocity)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).AmbientFluidVelocityUnits
                End If


            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_SOILTEMP, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_SOILTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeSoilTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeSoilTemp)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).AmbientTemperature)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).AmbientTemperatureUnits
                End If


            ' Buried depth is not a field of its own. It is the Thickness of the soil-contact
            ' entry in the pipe's HTResistance collection, paired with the separate
            ' PipeSoilDepthUnits field.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_BURIEDDEPTH, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_BURIEDDEPTH
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeBuriedDepth
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeBuriedDepth)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).HTResistance(HeatTransferResistanceTypeEnum.SoilContact).Thickness)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).PipeSoilDepthUnits
                End If


            ' Convection coefficients are read from fixed positions of HTResistance: entry 2 here
            ' and entry 1 in the next branch. Both report the pipe's U_Units as their units.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_USER_EXTERNALCONVCOEF, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_USER_EXTERNALCONVCOEF
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeUserExtConvectionCoeff
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeUserExtConvectionCoeff)
                If ValidObject = True Then ' One problem here is HTResistance is not reported as Pointer
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).HTResistance(2).ConvectionCoeff)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).U_Units
                End If


            ' Internal convection coefficient, read from HTResistance entry 1.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_USER_INTERNALCONVCOEF, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_USER_INTERNALCONVCOEF
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeUserIntConvectionCoeff
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeUserIntConvectionCoeff)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).HTResistance(1).ConvectionCoeff)
                    ParamInfo.Units = PipeObj(ObjInfo.Index).U_Units
                End If


            ' Annular outer diameter uses dimension slot 2. Its units come from the
            ' change-parameter lookup, not from the slot's own units field as in the duct
            ' branches.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_ANNULAROD, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ANNULAROD
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeAnnularOD
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeAnnularOD)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension2)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Annular inner diameter uses dimension slot 1, again with looked-up units.
            Case FileIO_Mod.APIParameterEnums.REFP_PIPE_ANNULARID, FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ANNULARID
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeAnnularID
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeAnnularID)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(PipeObj(ObjInfo.Index).NonCylinderDimension1)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If

            ' Elevation is a junction-only ID. This branch and the next index JctObj with
            ' ObjInfo.Index, not PipeObj, so here the index must address the junction array.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ELEVATION
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFctAddLoss
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFctAddLoss)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).Elevation)
                    ParamInfo.Units = JctObj(ObjInfo.Index).ElevationUnits
                End If

            ' Outlet elevation reads ElevationOut but reports the shared ElevationUnits field, so
            ' inlet and outlet elevations are always given in the same unit.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PIPE_ELEVATIONOUT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFctHT
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFctHT)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).ElevationOut)
                    ParamInfo.Units = JctObj(ObjInfo.Index).ElevationUnits
                End If


                'Junction parameters
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_DESFAC
                ' Junction-only parameters start here. Each branch reads JctObj(ObjInfo.Index) or
                ' one of its component sub-records, and only behind the ValidObject guard.
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeDesignFct
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeDesignFct)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).DesignFactor)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Junction special condition, read from the junction record itself rather than a
            ' component sub-record.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPECCOND
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeSpecialCond
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeSpecialCond)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).SpecialCondition)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' As with the pipe optimization flag, CShort turns the level into its integer value
            ' before CStr, so the text is a number, and a value outside the Short range would
            ' overflow.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_OPTLEVEL
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeOptLevel
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeOptLevel)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(CShort(JctObj(ObjInfo.Index).JctOptimizationLevel))
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Junction name, copied as text without conversion.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_NAME
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeName
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeName)
                If ValidObject = True Then
                    ParamInfo.Value = JctObj(ObjInfo.Index).Name
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Initial guess pressure for the junction, with the unit it was stored in.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_INITPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmPipeInitialGuessFlowrate
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmPipeInitialGuessFlowrate)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).InitialPressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).InitialPressureUnits
                End If


            ' Initial guess temperature, reported with InitialTemperatureUnits from the junction.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_INITTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCommInitialGuessTemperature
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCommInitialGuessTemperature)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).InitialTemperature)
                    ParamInfo.Units = JctObj(ObjInfo.Index).InitialTemperatureUnits
                End If


            ' Area-change junctions keep their data in the JAreaChange sub-record. The user loss
            ' value is returned unconditionally, without checking a loss type, unlike the valve
            ' branches below.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_NONACHANGE_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctAChangeLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctAChangeLossValue)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JAreaChange.LossValueUser)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' The CdA request returns the RestrictedArea field of the area-change sub-record, with
            ' units from the lookup.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_NONACHANGE_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctAChangeCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctAChangeCdA)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JAreaChange.RestrictedArea)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Branch junction imposed flow, read from JBranch together with its stored flow units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_BRANCH_IMPOSEFLOW
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctBranchImposedFlow
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctBranchImposedFlow)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JBranch.BoundaryFlow)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JBranch.BoundaryFlowUnits
                End If


            ' Branch imposed temperature, with the branch's stored temperature units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_BRANCH_IMPOSTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctBranchImposedTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctBranchImposedTemp)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JBranch.BoundaryTemperature)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JBranch.BoundaryTemperatureUnits
                End If


            ' Check-valve loss value. Only three loss models carry a single user loss value; any
            ' other LossType is answered with "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvLossValue)
                If ValidObject = True Then
                    '1/18/10 Changed to include only case 0 (Traditional), 1 (C/(Red-1)^2) or 7 (ValvMaster).  All other types are lumped.
                    Select Case JctObj(ObjInfo.Index).JCheckValve.LossType
                        ' Matches KConstant, CdAConstant or Valvemaster. For any other LossType
                        ' the branch below writes "N/A" for both Value and Units, leaves DataType
                        ' as "Single" and sets no ParamError, so callers must test the Value text
                        ' to see that the field is not in use.
                        Case LossTypeEnum.KConstant, LossTypeEnum.CdAConstant, LossTypeEnum.Valvemaster
                            ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JCheckValve.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Case Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                    End Select
                End If


            ' Forward-body area depends on the valve's inertia model. Swing-check valves and
            ' translating-disk valves keep separate fields, the latter with a _Trans suffix.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_FBAREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBArea)
                If ValidObject = True Then
                    '1/13/10 Added loss type to distinguish between two area values.
                    With JctObj(ObjInfo.Index).JCheckValve
                        ' SwingCheck reads DiskAreaUser and TranslatingDisk reads
                        ' DiskAreaUser_Trans, each with its own units field. Every other inertia
                        ' model reports "N/A".
                        Select Case .ValveInertiaModel
                            Case checkvalveInertiaType.SwingCheck
                                ParamInfo.Value = CStr(.DiskAreaUser)
                                ParamInfo.Units = .DiskAreaUserUnits
                            Case checkvalveInertiaType.TranslatingDisk
                                ParamInfo.Value = CStr(.DiskAreaUser_Trans)
                                ParamInfo.Units = .DiskAreaUserUnits_Trans
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If


            ' The deceleration window is only defined for the close-on-deceleration model. For
            ' every other inertia model the pair becomes "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_VELSTEPINTVL
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        '1/13/10 If inertia model is not type 1, no initial step velocity parameter.
                        If .ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration Then
                            ParamInfo.Value = CStr(.DecelWindowSize)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Distance to the centre of gravity is reported only for the swing-check model.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_SWGDISTCG
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                            ' The With block already points at JCheckValve; this line spells out
                            ' the full path again but reads the same field.
                            ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JCheckValve.LengthToCGUser)
                            ParamInfo.Units = .LengthToCGUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Close velocity applies only to the Traditional inertia model, with
            ' CloseVelocityUnits as the units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_CLOSEVEL
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.Traditional Then
                            ParamInfo.Value = CStr(.CloseVelocity)
                            ParamInfo.Units = .CloseVelocityUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Disk inertia exists only for swing-check valves.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_SWGINERTIA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBSwingInertia)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                            ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JCheckValve.DiskInertiaUser)
                            ParamInfo.Units = .DiskInertiaUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Maximum travel length is reported only for the translating-disk model.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_MAXLENGTH
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
                            ParamInfo.Value = CStr(.MaxTravelLengthUser)
                            ParamInfo.Units = .MaxTravelLengthUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Full-open velocity requires both the close-on-deceleration inertia model and
            ' non-dimensional performance data.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_FV
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        ' VB's And evaluates both comparisons. Both must be true for a number to
                        ' come back, so a close-on-deceleration valve with any other performance
                        ' data type still gets "N/A".
                        If .ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration And .PerformanceDataType = checkvalvePerformanceDataType.NonDimensional Then
                            ParamInfo.Value = CStr(.MinFullOpenVelocityUser)
                            ParamInfo.Units = .MinFullOpenVelocityUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Forward opening pressure is the DeltaPressure field, reported only under the
            ' Traditional inertia model.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_FORWARDPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.Traditional Then
                            ParamInfo.Value = CStr(.DeltaPressure)
                            ParamInfo.Units = .DeltaPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Spring constant follows the same swing-check and translating-disk split as the disk
            ' area.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_SPRCONST
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBSpringConst
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBSpringConst)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        ' Example: a TranslatingDisk valve returns SpringConstantUser_Trans and
                        ' its _Trans units, a SwingCheck valve returns SpringConstantUser, and any
                        ' other model gets "N/A".
                        Select Case .ValveInertiaModel
                            Case checkvalveInertiaType.SwingCheck
                                ParamInfo.Value = CStr(.SpringConstantUser)
                                ParamInfo.Units = .SpringConstantUserUnits
                            Case checkvalveInertiaType.TranslatingDisk
                                ParamInfo.Value = CStr(.SpringConstantUser_Trans)
                                ParamInfo.Units = .SpringConstantUserUnits_Trans
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If


            ' Closed-position spring force is a translating-disk quantity. Other models report
            ' "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_SPRFORCE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        If .ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
                            ParamInfo.Value = CStr(.ValveClosedForceUser)
                            ParamInfo.Units = .ValveClosedForceUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Closed-position spring torque needs two things: the swing-check model, and
            ' UnitsExist returning True for the spring constant's units field.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_SPRTORQUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        ' The units test is on SpringConstantUserUnits, not on the torque's own
                        ' units field. A swing-check valve whose spring-constant units fail
                        ' UnitsExist still gets "N/A".
                        If (.ValveInertiaModel = checkvalveInertiaType.SwingCheck) And _
                         UnitsExist(.SpringConstantUserUnits) Then
                            ParamInfo.Value = CStr(.ValveClosedTorqueUser)
                            ParamInfo.Units = .ValveClosedTorqueUserUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Disk weight uses the same swing-check and translating-disk split as the disk area,
            ' with separate _Trans fields for the translating model.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_WEIGHT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvFBWeight
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvFBWeight)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        Select Case .ValveInertiaModel
                            Case checkvalveInertiaType.SwingCheck
                                ParamInfo.Value = CStr(.DiskWeightUser)
                                ParamInfo.Units = .DiskWeightUserUnits
                            Case checkvalveInertiaType.TranslatingDisk
                                ParamInfo.Value = CStr(.DiskWeightUser_Trans)
                                ParamInfo.Units = .DiskWeightUserUnits_Trans
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If


            ' The same RestrictedArea field serves as Xt or as CdA depending on LossType. For a
            ' KConstant valve REFP_JCT_CHECKVLV_XT returns the number while REFP_JCT_CHECKVLV_CDA
            ' returns "N/A", and for CdATable it is the other way round.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_XT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvXt
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvXt)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        ' KConstant and Valvemaster answer this ID. Every other loss type,
                        ' including both CdA types, falls to the "N/A" case.
                        Select Case .LossType
                            Case LossTypeEnum.KConstant, LossTypeEnum.Valvemaster
                                ParamInfo.Value = CStr(.RestrictedArea)
                                ParamInfo.Units = .RestrictedAreaUnits
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If


            ' CdA request for a check valve, answered only for CdAConstant and CdATable, from the
            ' same RestrictedArea field as the Xt branch.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CHECKVLV_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCheckVlvCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCheckVlvCdA)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JCheckValve
                        Select Case .LossType
                            Case LossTypeEnum.CdAConstant, LossTypeEnum.CdATable
                                ParamInfo.Value = CStr(.RestrictedArea)
                                ParamInfo.Units = .RestrictedAreaUnits
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If

            ' Control valve setting is returned unconditionally from JControlValve.ControlValue,
            ' with looked-up units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CTLVLV_SETTING
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCtrlValveSetting
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCtrlValveSetting)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JControlValve.ControlValue)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Full-open loss is reported only for the KConstant and Valvemaster loss types of the
            ' control valve.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CTLVLV_FULLOPENLOSS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCtrlValveFullOpenLoss)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JControlValve
                        Select Case .LossType
                            Case LossTypeEnum.KConstant, LossTypeEnum.Valvemaster
                                ParamInfo.Value = CStr(.FullOpenLoss)
                                ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If


            ' Full-open Xt uses the same loss-type filter as the full-open loss, so the two IDs
            ' are either both numeric or both "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CTLVLV_FULLOPENXT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctCtrlValveXt
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctCtrlValveXt)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JControlValve
                        Select Case .LossType
                            Case LossTypeEnum.KConstant, LossTypeEnum.Valvemaster
                                ParamInfo.Value = CStr(.FullOpenXt)
                                ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                            Case Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                        End Select
                    End With
                End If

            ' Elbow loss value is available only when the elbow type is User; library-defined
            ' elbow types answer "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ELBOW_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctElbowLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctElbowLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JElbow
                        If .ElbowType = ElbowTypeEnum.User Then
                            ParamInfo.Value = CStr(.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Elbow CdA is reported without a type check, using the elbow's RestrictedArea and its
            ' stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ELBOW_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctElbowCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctElbowCdA)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JElbow.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JElbow.RestrictedAreaUnits
                End If


            ' Flow-known junction: the set flow and its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_FLOWKNOWN_SETFLOW
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctFlowKnownFlowSet
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctFlowKnownFlowSet)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JFlowKnown.Flow)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JFlowKnown.FlowUnits
                End If

            ' Flow-known temperature. Unlike the pressure-known temperature further down,
            ' IsHeatTransferModeled() is not consulted here.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_FLOWKNOWN_SETTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctFlowKnownFlowTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctFlowKnownFlowTemp)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JFlowKnown.Temperature)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JFlowKnown.TemperatureUnits
                End If

            ' General component loss value, given only for the constant K and constant CdA loss
            ' types.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_GENCOMP_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctGenCompLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctGenCompLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JGenComp
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ' This line reaches the same field through the full JctObj path
                            ' instead of through the With block.
                            ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JGenComp.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' General component CdA, returned unconditionally from RestrictedArea.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_GENCOMP_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctGenCompCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctGenCompCdA)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JGenComp.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JGenComp.RestrictedAreaUnits
                End If

            ' Heat exchanger loss value uses the same constant K / constant CdA filter as the
            ' other components.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ParamInfo.Value = CStr(.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Two API IDs map to the same heat-rate branch. A number is returned only when HexType
            ' is UserSupplied.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_HEATRATE, FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_HTRATE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXHeatRate
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXHeatRate)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType = HexTypeEnum.UserSupplied Then
                            ParamInfo.Value = CStr(.HeatRate)
                            ParamInfo.Units = .HeatRateUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' The control-temperature ID shares the change-parameter lookup of its own name, but
            ' the value text comes from the HeatRate fields.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_CONTROLTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXControlTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXControlTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        ' Accepted when HexType is UserControlled or holds the raw value 8. Any
                        ' other type gives "N/A".
                        If .HexType = HexTypeEnum.UserControlled Or .HexType = 8 Then
                            ParamInfo.Value = CStr(.HeatRate)
                            ParamInfo.Units = .HeatRateUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' The secondary-fluid fields are reported only when HexType's numeric value lies in 1
            ' through 6 inclusive. For example 6 passes, while 0 or 7 give "N/A". This branch and
            ' the next four use the same range test, so they always agree.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_SECFLOW
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXSecFlow
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXSecFlow)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType >= 1 And .HexType <= 6 Then
                            ParamInfo.Value = CStr(.SecondFlowRate)
                            ParamInfo.Units = .SecondFlowRateUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Secondary inlet temperature, under the same 1 to 6 HexType range.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_SECTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXSecTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXSecTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType >= 1 And .HexType <= 6 Then
                            ParamInfo.Value = CStr(.SecondInletTemp)
                            ParamInfo.Units = .SecondInletTempUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Secondary specific heat, under the same range test.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_SECSPECHEAT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXSecSpecHeat
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXSecSpecHeat)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType >= 1 And .HexType <= 6 Then
                            ParamInfo.Value = CStr(.SecondSpecificHeat)
                            ParamInfo.Units = .SecondSpecificHeatUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Overall heat-transfer coefficient comes from SecondConvCoefficient and its units
            ' field, under the same HexType range.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_OVERALLHTCOEF
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXOverallHTCoef
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXOverallHTCoef)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType >= 1 And .HexType <= 6 Then
                            ParamInfo.Value = CStr(.SecondConvCoefficient)
                            ParamInfo.Units = .SecondConvCoefficientUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Heat-transfer area comes from SecondArea, again restricted to HexType 1 through 6.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_HTAREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXHTArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXHTArea)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JHeatExch
                        If .HexType >= 1 And .HexType <= 6 Then
                            ParamInfo.Value = CStr(.SecondArea)
                            ParamInfo.Units = .SecondAreaUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Heat-exchanger design factor for heat transfer, returned for any exchanger type with
            ' looked-up units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_HEX_DESFAC_HT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctHEXDesignFctHT
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctHEXDesignFctHT)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JHeatExch.DesignFactorHeatTransfer)
                    ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                End If


            ' Orifice loss value, answered only for constant K or constant CdA.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ORIFICE_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctOrificeLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctOrificeLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JOrifice
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ParamInfo.Value = CStr(.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Back pressure applies whenever the orifice exit is anything other than
            ' ExpansionLoss.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ORIFICE_BACKPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctOrificeBackPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctOrificeBackPres)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JOrifice
                        If .ExitType <> ExitTypeEnum.ExpansionLoss Then
                            ParamInfo.Value = CStr(.BackPressure)
                            ParamInfo.Units = .BackPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Back temperature needs both a non-ExpansionLoss exit and modeled heat transfer.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ORIFICE_BACKTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctOrificeBackTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctOrificeBackTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JOrifice
                        ' VB's And does not short-circuit, so IsHeatTransferModeled() is still
                        ' called when the exit type has already failed the test.
                        If .ExitType <> ExitTypeEnum.ExpansionLoss And IsHeatTransferModeled() Then
                            ParamInfo.Value = CStr(.BackTemperature)
                            ParamInfo.Units = .BackTemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Orifice flow area is reported for the same two constant loss types as the loss
            ' value.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ORIFICE_A
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctOrificeAreaOrDiameter
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctOrificeAreaOrDiameter)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JOrifice
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ParamInfo.Value = CStr(.FlowArea)
                            ParamInfo.Units = .FlowAreaUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Orifice CdA, unconditional, from RestrictedArea and its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_ORIFICE_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctOrificeCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctOrificeCdA)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JOrifice.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JOrifice.RestrictedAreaUnits
                End If


            ' Pressure-known set pressure, read from JPresKnown with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PRESSKNOWN_SETPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPresKnownPressureSet
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPresKnownPressureSet)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JPresKnown.Pressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JPresKnown.PressureUnits
                End If

            ' Pressure-known temperature. A number is returned only if heat transfer is modeled;
            ' otherwise the pair is "N/A" while Name and DataType stay set.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PRESSKNOWN_SETTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPresKnownTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPresKnownTemp)
                If ValidObject Then
                    If IsHeatTransferModeled() Then
                        ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JPresKnown.Temperature)
                        ParamInfo.Units = JctObj(ObjInfo.Index).JPresKnown.TemperatureUnits
                    Else
                        ParamInfo.Value = "N/A"
                        ParamInfo.Units = "N/A"
                    End If
                End If


            ' Pump design flow is meaningful only for the two design-parameter pump types.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_FLOW
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpFlow
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpFlow)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JPump
                        If .PumpType = PumpType.DesignParamWithHead Or .PumpType = PumpType.DesignParamFixed Then
                            ParamInfo.Value = CStr(.DesignFlowHead)
                            ParamInfo.Units = .DesignFlowHeadUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Control point applies to single-inlet, single-pressure-change pumps that have some
            ' form of control.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_CONTROLPOINT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpControlPoint
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpControlPoint)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        ' The > comparison relies on the enumeration's order: any ControlType
                        ' whose value is above NoControl counts as controlled. Units are an empty
                        ' string because the control value's unit is not recorded here.
                        If .PumpType = PumpType.SingleInletSinglePressureChange And (.ControlType > ControlType.NoControl) Then
                            ParamInfo.Value = CStr(.ControlValue)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Rated speed is returned only for the variable-speed pump category, with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SPEEDRPM
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpSpeedRPM
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpSpeedRPM)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        'PumpCategory replaces this obsolete variable
                        If .PumpCategory = PumpCategoryEnum.VariableSpeedPumps Then
                            ParamInfo.Value = CStr(.RatedPumpSpeedRPM)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Close velocity of the pump's integral check valve. Pumps without one answer "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_CHKVLVCLSVELOCITY
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpChkVlvVelToClose
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpChkVlvVelToClose)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        '1/14/10 prmJctPumpValveType replaces CHECKVALVE_INTEGR
                        If .IntegralCheckValve Then
                            ParamInfo.Value = CStr(.CloseVelocity)
                            ParamInfo.Units = .CloseVelocityUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Reopening pressure difference of the integral check valve, under the same
            ' IntegralCheckValve test as the close velocity.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_CHKVLVDELTAP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpChkVlvDeltaHeadReopen)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        '1/14/10 prmJctPumpValveType replaces CHECKVALVE_INTEGR
                        If .IntegralCheckValve Then
                            ParamInfo.Value = CStr(.DeltaPressure)
                            ParamInfo.Units = .DeltaPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


                '***********************************************************************
                'SUBMERGED PUMP VALUES
                'These shortcuts for the configuration of submerged pumps and those using
                'HGLs are the only enumerators I'll change in this version.  Note that
                'The shortcuts should never be used outside of the GUI.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SUBMERGED_PRESSIN
                ' Submerged suction pressure is given only when the pump is submerged and its
                ' surface type is Pressure.
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpSubmergedSuctionPress
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpSubmergedSuctionPress)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        ' Both operands of And are evaluated. A non-submerged pump, or a submerged
                        ' one with any other surface type, gets "N/A".
                        If .SubmergedPump And (.SubmergedPumpSurfaceType = SubmergedPumpSurfaceTypeEnum.Pressure) Then
                            ParamInfo.Value = CStr(.SubmergedPumpPressure)
                            ParamInfo.Units = .SubmergedPumpPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Impeller ratio is reported only for discrete impeller variation. ImpellerData is
            ' converted with CStr and units are empty.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SELECTED_IMPELLER_RATIO_PERCENTAGE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpImpellerRatioPct
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpImpellerRatioPct)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        If .ImpellerVariationType = ImpellerVariationEnum.Discrete Then
                            ParamInfo.Value = CStr(.ImpellerData)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Number of heads for a positive-displacement pump. It needs the positive-displacement
            ' category and one of the two design-flow-design-speed rate types; otherwise one of
            ' the two "N/A" paths is taken.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_PD_NUM_HEADS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpPDNumHeads
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpPDNumHeads)
                If ValidObject Then
                    'I think there is a bug in here in 94.20
                    With JctObj(ObjInfo.Index).JPump
                        'PumpCategory replaces obsolete variable
                        If .PumpCategory = PumpCategoryEnum.PositiveDisplacement Then
                            ' Example: a positive-displacement pump with a rate type other than
                            ' the two listed lands in the inner Else, while a centrifugal pump
                            ' lands in the outer Else. Both give "N/A".
                            If .PD_FlowrateType = PDTypeEnum.DesignFlowDesignSpeed Or .PD_FlowrateType = PDTypeEnum.NDesignFlowDesignSpeed Then
                                ParamInfo.Value = CStr(.PD_NumHeads)
                                ParamInfo.Units = ""
                            Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                            End If
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Operating speed uses the same two-level test as the number of heads, reading
            ' PD_SpeedRPM with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_PD_OPSPEED
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpPDOperatingSpeed
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpPDOperatingSpeed)
                If ValidObject Then
                    'I think there is a bug in here in 94.20
                    With JctObj(ObjInfo.Index).JPump
                        'PumpCategory replaces obsolete variable
                        If .PumpCategory = PumpCategoryEnum.PositiveDisplacement Then
                            If .PD_FlowrateType = PDTypeEnum.DesignFlowDesignSpeed Or .PD_FlowrateType = PDTypeEnum.NDesignFlowDesignSpeed Then
                                ParamInfo.Value = CStr(.PD_SpeedRPM)
                                ParamInfo.Units = ""
                            Else
                                'Safe way to set strings to "N/A" with 10.0
                                ParamInfo.Value = "N/A"
                                ParamInfo.Units = "N/A"
                            End If
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Nominal efficiency shares the design-parameter pump-type filter with the pump flow
            ' branch.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_NOMEFF
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpNominalEff
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpNominalEff)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        If .PumpType = PumpType.DesignParamWithHead Or .PumpType = PumpType.DesignParamFixed Then
                            ParamInfo.Value = CStr(.NominalEfficiency)
                            ParamInfo.Units = .NominalEfficiencyUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Reads the same SubmergedPumpPressure field as the suction-pressure branch, but under
            ' the opposite surface-type test. For a submerged pump exactly one of the two IDs
            ' returns a number; a non-submerged pump gets "N/A" from both.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SUBMERGED_PRESS_SURFHGL
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpSurfacePressureHGL
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpSurfacePressureHGL)

                '07/02/04  Fixed the update of Submerged Pump Pressure to
                'delete it from JPump,SubmergedPumpPressure when it is perfectly
                'valid but you switch back from a pressure condition to a surface
                'condition (BT#357)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        If .SubmergedPump And (Not .SubmergedPumpSurfaceType = SubmergedPumpSurfaceTypeEnum.Pressure) Then
                            ParamInfo.Value = CStr(.SubmergedPumpPressure)
                            ParamInfo.Units = .SubmergedPumpPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Liquid depth requires a submerged pump whose surface type is SurfaceConditions.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SUBMERGED_LIQ
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpLiquidDepth
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpLiquidDepth)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        If .SubmergedPump And (.SubmergedPumpSurfaceType = SubmergedPumpSurfaceTypeEnum.SurfaceConditions) Then
                            ParamInfo.Value = CStr(.SubmergedPumpDepth)
                            ParamInfo.Units = .SubmergedPumpDepthUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Suction temperature needs three conditions at once: submerged, surface conditions,
            ' and modeled heat transfer.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SUBMERGED_TEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpSuctionTeperature
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpSuctionTeperature)

                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        ' All three operands are evaluated, so IsHeatTransferModeled() is called
                        ' even for a pump that is not submerged.
                        If .SubmergedPump = True _
                        And .SubmergedPumpSurfaceType = SubmergedPumpSurfaceTypeEnum.SurfaceConditions _
                        And IsHeatTransferModeled() Then
                            ParamInfo.Value = CStr(.SubmergedPumpTemperature)
                            ParamInfo.Units = .SubmergedPumpTemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Polytropic constant is returned only when the thermal efficiency type is InputHead,
            ' with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_POLYTROPICCONST
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpPolyConst
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctPumpPolyConst)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JPump
                        If .ThermalEffType = PolytropicEfficiencyTypeEnum.InputHead Then
                            ParamInfo.Value = CStr(.PolytropicConstant)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Relief back pressure is reported only for the VacuumBreaker valve type.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_BACKPRES
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvBackPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctReliefVlvBackPres)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JReliefValve
                        If .ValveType = ReliefValveType.VacuumBreaker Then
                            ParamInfo.Value = CStr(.BackPressure)
                            ParamInfo.Units = .BackPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Four loss types report RestrictedArea as Xt. This Select Case has no Case Else, so
            ' for any other LossType neither Value nor Units is assigned here and both keep
            ' whatever ParamInfo held on entry.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_XT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvXt
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctReliefVlvXt)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JReliefValve
                        Select Case .LossType
                            Case LossTypeEnum.KTable, LossTypeEnum.KConstant, LossTypeEnum.Valvemaster, LossTypeEnum.NoTableValue
                                ParamInfo.Value = CStr(.RestrictedArea)
                                ParamInfo.Units = .RestrictedAreaUnits
                        End Select
                    End With
                End If

            ' CdA for relief valves reads the same RestrictedArea field under the three CdA-style
            ' loss types. It also has no Case Else, so other loss types leave Value and Units as
            ' they came in.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctReliefVlvCdA)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JReliefValve
                        Select Case .LossType
                            Case LossTypeEnum.CdATable, LossTypeEnum.CdAConstant, LossTypeEnum.NoTableValueNC
                                ParamInfo.Value = CStr(.RestrictedArea)
                                ParamInfo.Units = .RestrictedAreaUnits
                        End Select
                    End With
                End If

            ' Remote low setpoint is given only when both remote sensing and surge anticipation
            ' are enabled.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_LOWPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvRemoteLowPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctReliefVlvRemoteLowPres)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JReliefValve
                        ' Example: a valve with remote sensing but no surge anticipation fails the
                        ' And test and answers "N/A".
                        If .UseRemoteSensing And .UseSurgeAnticipation Then
                            ParamInfo.Value = CStr(.RemoteSetpointLow)
                            ParamInfo.Units = .RemoteSetpointLowUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Exit temperature, like the back pressure, applies only to the VacuumBreaker valve
            ' type.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_EXITTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvExitTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctReliefVlvExitTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JReliefValve
                        If .ValveType = ReliefValveType.VacuumBreaker Then
                            ParamInfo.Value = CStr(.ExitTemperature)
                            ParamInfo.Units = .ExitTemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Screen loss value, filtered to constant K or constant CdA.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SCREEN_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctScreenLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctScreenLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JScreen
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ParamInfo.Value = CStr(.LossValueUser)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Screen CdA is unconditional, read from RestrictedArea with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SCREEN_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctScreenCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctScreenCdA)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JScreen.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JScreen.RestrictedAreaUnits
                End If

            ' The spray branch reads the LossValue field, not LossValueUser as most other
            ' components do, under the constant K / constant CdA filter.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayLossValue)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JSpray
                        If .LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.CdAConstant Then
                            ParamInfo.Value = CStr(.LossValue)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Spray flow area is reported only for the KConstant loss type.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_FLOWAREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayFlowArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayFlowArea)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JSpray
                        If .LossType = LossTypeEnum.KConstant Then
                            ParamInfo.Value = CStr(.FlowArea)
                            ParamInfo.Units = .FlowAreaUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Number of holes is reported for a KConstant sparger or for any CdAConstant spray.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_NUMHOLES
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayNumHoles
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayNumHoles)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JSpray
                        ' Example: a KConstant spray that is not a sparger gives "N/A", while a
                        ' CdAConstant spray returns SpargerHoles whatever its SprayType.
                        If (.LossType = LossTypeEnum.KConstant And .SprayType = SprayTypeEnum.Sparger) Or (.LossType = LossTypeEnum.CdAConstant) Then
                            ParamInfo.Value = CStr(.SpargerHoles)
                            ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Spray exit pressure is returned for any valid spray junction, with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_EXITPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayExitPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayExitPres)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JSpray.ExitPressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JSpray.ExitPressureUnits
                End If

            ' Exit temperature is tied to the KConstant loss type only. Heat-transfer modeling is
            ' not checked here.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_EXITTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayExitTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayExitTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JSpray
                        If .LossType = LossTypeEnum.KConstant Then
                            ParamInfo.Value = CStr(.ExitTemperature)
                            ParamInfo.Units = .ExitTemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Spray CdA, unconditional.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayCdA)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JSpray.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JSpray.RestrictedAreaUnits
                End If

            ' The enumerated LossType is written through CStr. Units is an empty string because a
            ' type code has no unit.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_LOSSTYPE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayLossType
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayLossType)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JSpray.LossType)
                    ParamInfo.Units = ""
                End If

            ' Spray geometry reports SprayType in the same way as the loss type above.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_GEOMETRY
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayGeometry
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayGeometry)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JSpray.SprayType)
                    ParamInfo.Units = ""
                End If

            ' Exit type reports ExitPressureType as text with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SPRAY_EXITTYPE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctSprayExitType
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctSprayExitType)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JSpray.ExitPressureType)
                    ParamInfo.Units = ""
                End If

            ' Tank surface pressure with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_SURFPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankSurfPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankSurfPres)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JTank.SurfacePressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JTank.SurfacePressureUnits
                End If

            ' Tank temperature is reported only when heat transfer is modeled.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_TEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankTemp)
                If ValidObject = True Then
                    With JctObj(ObjInfo.Index).JTank
                        If IsHeatTransferModeled() Then
                            ParamInfo.Value = CStr(.Temperature)
                            ParamInfo.Units = .TemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Liquid surface elevation, unconditional, with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_LIQSURFELEV
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankLiqSurfElev
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankLiqSurfElev)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JTank.LiquidElevation)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JTank.LiquidElevationUnits
                End If


            ' The next three tank fields depend on the analysis type currently held by FORMMDI,
            ' read at call time. Only the transient XTS analysis returns a number; any other
            ' analysis type answers "N/A".
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_LIQSURFTYPE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankLiqSurfType
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankLiqSurfType)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JTank
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                            ParamInfo.Value = CStr(.LiquidSurfaceType)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Tank bottom elevation, under the same transient-analysis test.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_BOTTOMELEV
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankBottomElev
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankBottomElev)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JTank
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                            ParamInfo.Value = CStr(.TankElevationBottom)
                            ParamInfo.Units = .TankElevationBottomUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Tank area, also available only during the transient analysis type.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_TANK_AREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctTankArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctTankArea)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JTank
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                            ParamInfo.Value = CStr(.TankArea)
                            ParamInfo.Units = .TankAreaUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If


            ' Three-way valve open percentage, returned unconditionally with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_3WAYVLV_OPENPERCENTAGE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctThreeWayValveOpenPercentage)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JThreeWayValve.PctOpen)
                    ParamInfo.Units = ""
                End If


            ' Valve loss value is reported for KTable, KConstant and Valvemaster. There is no Case
            ' Else, so any other loss type leaves Value and Units as they were on entry.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvLossValue)
                If ValidObject = True Then
                    '1/18/10 Made change from 102.0 to list each type separately.
                    With JctObj(ObjInfo.Index).JValve
                        Select Case .LossType
                            Case LossTypeEnum.KTable, LossTypeEnum.KConstant, LossTypeEnum.Valvemaster
                                ParamInfo.Value = CStr(.LossValueUser)
                                ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        End Select
                    End With
                End If


            ' Valve restricted area, unconditional, with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_RESTRICTAREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvRestrictArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvRestrictArea)
                If ValidObject Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JValve.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JValve.RestrictedAreaUnits
                End If

            ' Percent open is reported only for a user-sourced valve with a KConstant or
            ' Valvemaster loss type whose Cv/Kv values are not taken from a table.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_OPENPERCENTAGE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvOpenPercentage
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvOpenPercentage)
                If ValidObject Then
                    'Must be input table from a system table with no valve data limited to routines that are a function of % Open
                    With JctObj(ObjInfo.Index).JValve
                        ' Example: a user-sourced KConstant valve with CvKvFromTable True fails
                        ' the last test and gets "N/A". So does any valve whose source is not
                        ' valveSourceUser.
                        If .ValveSource = valveSourceEnum.valveSourceUser And _
                        (.LossType = LossTypeEnum.KConstant Or .LossType = LossTypeEnum.Valvemaster) And (.CvKvFromTable = False) Then
                            ParamInfo.Value = CStr(.PctOpen)
                            ParamInfo.Units = ""
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Valve back pressure applies whenever the exit type is not ExpansionLoss.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_BACKPRES
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvBackPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvBackPres)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JValve
                        If .ExitType <> ExitTypeEnum.ExpansionLoss Then
                            ParamInfo.Value = CStr(.BackPressure)
                            ParamInfo.Units = .BackPressureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Back temperature also requires modeled heat transfer. IsHeatTransferModeled() is
            ' called first but, under And, both sides are always evaluated.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_BACKTEMP
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvBackTemp
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvBackTemp)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JValve
                        If IsHeatTransferModeled() And .ExitType <> ExitTypeEnum.ExpansionLoss Then
                            ParamInfo.Value = CStr(.BackTemperature)
                            ParamInfo.Units = .BackTemperatureUnits
                        Else
                            'Safe way to set strings to "N/A" with 10.0
                            ParamInfo.Value = "N/A"
                            ParamInfo.Units = "N/A"
                        End If
                    End With
                End If

            ' Valve Xt for KConstant or Valvemaster. The Select has no Case Else, so other loss
            ' types leave Value and Units unchanged.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VLV_XT
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvXt
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVlvXt)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JValve
                        Select Case .LossType
                            Case LossTypeEnum.KConstant, LossTypeEnum.Valvemaster
                                ParamInfo.Value = CStr(.Xt)
                                ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        End Select
                    End With
                End If

            ' Venturi loss value for KTable or KConstant. Other loss types assign nothing, for the
            ' same reason as the valve Xt branch.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VENTURI_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVenturiLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVenturiLossValue)
                If ValidObject Then
                    With JctObj(ObjInfo.Index).JVenturi
                        Select Case .LossType
                            Case LossTypeEnum.KTable, LossTypeEnum.KConstant
                                ParamInfo.Value = CStr(.LossValueUser)
                                ParamInfo.Units = GetParameterUnits(ParamInfo.ChangeParamEquivalentID)
                        End Select
                    End With
                End If

            ' Venturi CdA, unconditional, read from RestrictedArea with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VENTURI_CDA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVenturiCdA
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVenturiCdA)
                If ValidObject Then
                    'Set this up as the throat area
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JVenturi.RestrictedArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JVenturi.RestrictedAreaUnits
                End If

            ' Venturi flow area, unconditional.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_VENTURI_AREA
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVenturiFlowArea
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypePipe, ChangeParamsEnum.prmJctVenturiFlowArea)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JVenturi.FlowArea)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JVenturi.FlowAreaUnits
                End If

                'This is a dupe of REFP_JCT_PUMP_SPEEDRPM. For conversion only
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_SPEED
                '110.0.2013 Removed parameter from this version
                ParamInfo.DataType = "Single"
                ' This branch and the ones after it pass objtypeJct to GetChangeParamText, whereas
                ' the earlier junction branches pass objtypePipe, so the name lookup is made
                ' against a different object-type argument.
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPumpSpeed
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctPumpSpeed)
                ' Returns JPump.Speed with empty units for any valid object, without checking the
                ' pump category as the RPM branch does.
                If ValidObject = True Then
                    'Use Rated Pump Speed for Before 94
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JPump.Speed)
                    ParamInfo.Units = ""
                End If

            ' Returns the valve sub-record's LossValueUser for any valid junction, with no
            ' loss-type filter and empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_LOSS
                '94.20/110.0 Only Check Valve Lumps Loss Coefficient, this case is for formats pre 94.2
                '110.0.2013 Removed parameter from this version
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctVlvLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctVlvLossValue)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JValve.LossValueUser)
                    ParamInfo.Units = ""
                End If

            ' Junction-only output result, so no object-type choice is made. The net-mass output
            ' enumerator and "lbm/sec" go straight to APIGetOutputParamValue, which also receives
            ' ValidObject.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_MASS_RATE_NET 'Added to 91.1
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmNothingSelected
                ParamInfo.Name = "Mass Flow Rate Net At Junction"
                APIGetOutputParamValue(ParamInfo, ObjInfo, ValidObject, JctOutputParameters.OUT_JCT_M_NET_JCT, "lbm/sec")

                'Stop-gap added to support paranoid developers with older clients until prior to version 92
                '110.0.2013 Removed parameter from version 102. Case statement not executed. Removed CM jobs from select case
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_CONSTANT_AREA, FileIO_Mod.APIParameterEnums.REFP_JCT_PUMP_CDA
                ' AppNumber starts empty and is handed to GetAppNumber, whose return value drives
                ' the Select below. A return value other than 1, 9, 6 or 20 matches no case, so
                ' nothing is set here apart from any markers from the top.
                Dim AppNumber As String = ""
                Select Case GetAppNumber(AppNumber)

                    ' For application numbers 1 and 9 the parameter is refused with the same ERR
                    ' markers used for an incompatible object, and this message replaces any
                    ' earlier ParamError.
                    Case 1, 9      'NOT SUPPORTED in these apps
                        ParamInfo.ParamError = "This parameter is not supported in this Application"
                        ParamInfo.DataType = "ERR"
                        ParamInfo.Value = "ERR"
                        ParamInfo.Units = "ERR"


                    ' For application numbers 6 and 20 the CdA change parameter is chosen from the
                    ' junction's type.
                    Case 6, 20     'SUPPORTED in these apps
                        Dim LocalParm As ChangeParamsEnum
                        ' JctType is read only for a valid object; for an incompatible object
                        ' LocalParm keeps the enum's zero value.
                        If ValidObject Then
                        ' Each listed junction type maps to its own CdA change parameter. A
                        ' junction type not listed leaves LocalParm at its zero default, and that
                        ' default is then used for both the change-parameter ID and the name
                        ' lookup.
                        Select Case JctObj(ObjInfo.Index).JctType
                            Case JctTypeEnum.abruptAreaChange
                                LocalParm = ChangeParamsEnum.prmJctAChangeCdA
                            Case JctTypeEnum.checkValve
                                LocalParm = ChangeParamsEnum.prmJctCheckVlvCdA
                            Case JctTypeEnum.elbow
                                LocalParm = ChangeParamsEnum.prmJctElbowCdA
                            Case JctTypeEnum.genComp
                                LocalParm = ChangeParamsEnum.prmJctGenCompCdA
                            Case JctTypeEnum.orifice
                                LocalParm = ChangeParamsEnum.prmJctOrificeCdA
                            Case JctTypeEnum.reliefValve
                                LocalParm = ChangeParamsEnum.prmJctReliefVlvCdA
                            Case JctTypeEnum.screen
                                LocalParm = ChangeParamsEnum.prmJctScreenCdA
                            Case JctTypeEnum.spray
                                LocalParm = ChangeParamsEnum.prmJctSprayCdA
                            Case JctTypeEnum.Valve
                                LocalParm = ChangeParamsEnum.prmJctVlvCdA
                            Case JctTypeEnum.Venturi
                                LocalParm = ChangeParamsEnum.prmJctVenturiCdA
                        End Select
                        End If
                        ' DataType is set here even after the error markers from the top, so an
                        ' incompatible object in these applications ends with "Single" plus Value
                        ' and Units of "ERR".
                        ParamInfo.DataType = "Single"
                        ParamInfo.ChangeParamEquivalentID = LocalParm
                        ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, LocalParm)
                        If ValidObject Then
                            ' CdASolver(0) is the first element of the junction's solver CdA
                            ' array. The units are the fixed "ft2" rather than a looked-up or
                            ' stored unit.
                            ParamInfo.Value = CStr(JctObj(ObjInfo.Index).CdASolver(0))
                            ParamInfo.Units = "ft2"
                        End If
                End Select


            ' Returns the same pressure field and units as REFP_JCT_PRESSKNOWN_SETPRESS, through
            ' the junction-type name lookup.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_SETPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctPresKnownPressureSet
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctPresKnownPressureSet)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JPresKnown.Pressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JPresKnown.PressureUnits
                End If


            ' Relief valve loss value, returned unconditionally with empty units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEF_LOSSVALUE
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvLossValue
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctReliefVlvLossValue)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JReliefValve.LossValueUser)
                    ParamInfo.Units = ""
                End If

            ' Blowdown pressure with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEF_BLOWDOWN
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvBlowdownPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctReliefVlvBlowdownPres)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JReliefValve.BlowdownPressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JReliefValve.BlowdownPressureUnits
                End If


            ' The set-pressure ID is answered from CrackPressure and CrackPressureUnits.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEF_SETPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvSetPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctReliefVlvSetPres)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JReliefValve.CrackPressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JReliefValve.CrackPressureUnits
                End If


            ' Overpressure with its stored units.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEF_OVERPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvOverPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctReliefVlvOverPres)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JReliefValve.OverPressure)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JReliefValve.OverPressureUnits
                End If

            ' Unlike the remote low setpoint, no remote-sensing or surge-anticipation flag is
            ' tested, so the stored high setpoint is returned for any valid relief valve.
            Case FileIO_Mod.APIParameterEnums.REFP_JCT_RELIEFVLV_HIGHPRESS
                ParamInfo.DataType = "Single"
                ParamInfo.ChangeParamEquivalentID = ChangeParamsEnum.prmJctReliefVlvRemoteHighPres
                ParamInfo.Name = GetChangeParamText(objtypesEnum.objtypeJct, ChangeParamsEnum.prmJctReliefVlvRemoteHighPres)
                If ValidObject = True Then
                    ParamInfo.Value = CStr(JctObj(ObjInfo.Index).JReliefValve.RemoteSetpointHigh)
                    ParamInfo.Units = JctObj(ObjInfo.Index).JReliefValve.RemoteSetpointHighUnits
                End If


            ' Any ID not matched above is refused. This overwrites DataType, Value, Units and
            ' ParamError even when the object was valid.
            Case Else
                ParamInfo.ParamError = "This parameter is not supported by AFTAPI"
                ParamInfo.DataType = "ERR"
                ParamInfo.Value = "ERR"
                ParamInfo.Units = "ERR"

        End Select

        ' Last safeguard so callers never get an empty Name. It catches the wetted-perimeter
        ' branch with an invalid object and an application number that matched no case. Under
        ' Option Compare Text this comparison is case-insensitive, which does not matter against
        ' an empty literal.
        If ParamInfo.Name = "" Then ParamInfo.Name = "ERR"

    End Sub


End Module
