Imports System.IO         'for file output

'MODULE TITLE:   Global Procedures and Functions
'DESCRIPTION:    This module contains universal code accessed globally
'                by all projects.
Partial Public Class GlobalMemVar_c
    Implements IGlobalMemberVariables

    'make globals for the sig figs for main fluids
    Private _Water_Stm_LiqSigFigs As Integer
    ''' <summary>
    ''' These private fields are storage separate from the GlobalMod globals of the same names;
    ''' changing one never changes the other.
    ''' </summary>
    Private _Water_Stm_VapSigFigs As Integer
    Private _Steam_Stm_LiqSigFigs As Integer
    Private _Steam_Stm_VapSigFigs As Integer


End Class
