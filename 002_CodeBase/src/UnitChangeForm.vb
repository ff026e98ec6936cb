' Lets the user pick a new unit for one displayed output parameter and rewrites that parameter's
' values in the main output grid. The caller sets OutputParameter and OutputParameterIndex before
' showing the form. On load, the unit list is filled from the parameter's unit type and the
' current unit is selected. The OK button, a double-click in the list and a found preferred unit
' all call BTN_OK_Click, which runs ChangeGrid and then closes with DialogResult.OK. ChangeGrid
' walks the grid by moving CurrentCell, then restores the user's cell and scroll position.
Option Strict Off
Option Explicit On

Imports System.Math
Friend Class UnitChangeForm
    Inherits System.Windows.Forms.Form
    Private mvarApplyTo As Integer
    Private mvarObjType As Integer
    Friend OutputParameter As ShownParameter
    Friend OutputParameterIndex As Integer
    Private OPT_ApplyTo() As RadioButton

    Friend Property ApplyTo() As Integer
        Get
            ApplyTo = mvarApplyTo
        End Get
        Set(ByVal Value As Integer)
            mvarApplyTo = Value

            ' OPT_ApplyTo is only built in the Load handler, so this setter can be used only after
            ' the form has loaded.
            OPT_ApplyTo(mvarApplyTo).Checked = True
        End Set
    End Property
    Friend Property ObjType() As Integer
        Get
            ObjType = mvarObjType
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            mvarObjType = Value

            ' Whatever value is given, setting ObjType hides the apply-to group and shrinks the
            ' form by that group's height; the value itself is only stored.
            GBX_ApplyTo.Visible = False
            Me.Height = Me.Height - GBX_ApplyTo.Height
        End Set
    End Property
    Private Sub ChangeGrid()

        Dim NumFormat As String
        Dim oldUnit As String
        Dim newUnit As String
        Dim UnitFactor As Double
        Dim Mantissa As Double
        Dim Exponent As Double
        Dim rowcol As rowcolEnum
        Dim inputmode As inputmodeEnum
        Dim i As Integer
        Dim MAXIMUM As Double
        Dim MINIMUM As Double
        Dim DataArray() As Double
        Dim dgv As DataGridView
        Dim tmpCurCell As DataGridViewCell
        Dim scrolloffset As Integer
        Dim rowoffset As Integer
        Dim col As Integer
        Dim row As Integer
        Dim nvalues As Integer

        inputmode = MainForm.InputMode
        ' Single input mode reads the per-column settings (RowColOrder, ShortNames, WrapHeaders)
        ' at index 0, and any other mode reads them at index 1.
        If inputmode = inputmodeEnum.inputmodeSingle Then
            col = 0
        Else
            col = 1
        End If
        rowcol = OutputData.RowColOrder(col)

        newUnit = Trim(LST_Units.Text)
        dgv = MainForm.GRD_Output
        tmpCurCell = dgv.CurrentCell
        scrolloffset = dgv.HorizontalScrollingOffset
        rowoffset = dgv.FirstDisplayedScrollingRowIndex
        ' In column-data layout the parameter fills the current row and its values run across
        ' columns. Otherwise it fills the current column and runs down the rows. Either way, index
        ' 0 is the header cell, so CurrentCell must be on the parameter when this runs.
        If rowcol = rowcolEnum.rowcolColData Then
            nvalues = dgv.ColumnCount
        Else
            nvalues = dgv.RowCount
        End If
        oldUnit = OutputParameter.Units
        ' oldUnit was read first, so the conversion below still starts from the previous unit even
        ' though the stored unit is already changed here.
        OutputData.ShownParameters(OutputParameterIndex).Units = newUnit

        'calculate maximum, minimum and exponent
        ReDim DataArray(nvalues)
        ' Values start at index 1 because index 0 is the header. With 5 columns, cells 1 to 4 are
        ' converted, and DataArray(0) stays 0 yet is still searched by the max/min call below.
        For row = 1 To nvalues - 1
            If rowcol = rowcolEnum.rowcolColData Then
                dgv.CurrentCell = dgv(row, dgv.CurrentCell.RowIndex)
            Else
                dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, row)
            End If
            ' Thousands separators are stripped so the formatted cell text can be parsed back to a
            ' Double before converting from oldUnit to newUnit.
            DataArray(row) = ConvertValue(CDouble(StripThousandSep(dgv.CurrentCell.Value), False, False), PropOutputParams(OutputParameter.PropertyIndex).UnitType, oldUnit, newUnit)
        Next row
        Call Find_MaxMin_AbsoluteValues_In_Array(DataArray, 0, nvalues - 1, MAXIMUM, MINIMUM)
        ' A single format string, based on the absolute extremes and the configured digit count,
        ' is applied to every converted value.
        NumFormat = CompData.GenerateNumberFormat(MINIMUM, MAXIMUM, OutputData.Digits)

        'change output grid values and column header
        If rowcol = rowcolEnum.rowcolColData Then
            For row = 1 To nvalues - 1
                dgv.CurrentCell = dgv(row, dgv.CurrentCell.RowIndex)
                dgv.CurrentCell.Value = String.Format(NumFormat, DataArray(row))
            Next row
        Else
            For row = 1 To nvalues - 1
                dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, row)
                dgv.CurrentCell.Value = String.Format(NumFormat, DataArray(row))
            Next row
        End If
        If rowcol = rowcolEnum.rowcolColData Then
            dgv.CurrentCell = dgv(0, dgv.CurrentCell.RowIndex)
        Else
            dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, 0)
        End If
        ' The header is rebuilt so that it shows the new unit.
        dgv.CurrentCell.Value = BuildGridHeader(OutputParameter.PropertyIndex, OutputData.ShortNames(col), OutputData.WrapHeaders(col), True, newUnit)

        ' Walking the grid moved the selection and scroll position, so they are put back as the
        ' user left them.
        dgv.CurrentCell = tmpCurCell
        dgv.HorizontalScrollingOffset = scrolloffset
        dgv.FirstDisplayedScrollingRowIndex = rowoffset

        SizeOutputGrid()
        dgv = Nothing
    End Sub
    Private Sub Load_Values()

        With OutputParameter
            LBL_Grid.Text = PropOutputParams(.PropertyIndex).OutputCtrlName & vbCrLf & "(" & .Units & ")"
        End With
        LBL_Description.Text = PropOutputParams(OutputParameter.PropertyIndex).Description

        LST_Units.Items.Clear()
        With PropOutputParams(OutputParameter.PropertyIndex)
            ' A unit type of -1 means the parameter has no units, so the list is left empty.
            If .UnitType = -1 Then
                Exit Sub
            End If
            LoadUnitsInControl(LST_Units, .UnitType)
            LST_Units.SelectedIndex = Find_ListBox_ListIndex(LST_Units, OutputParameter.Units)
        End With
    End Sub
    Private Sub LST_Units_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Units.DoubleClick
        BTN_OK_Click()
    End Sub
    Private Sub UnitChangeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' This array must exist before GetOption or the ApplyTo setter index the option buttons.
        OPT_ApplyTo = New RadioButton() {OPT_ApplyTo0, OPT_ApplyTo1}
        SetFonts(Me)
        Load_Values()
    End Sub
    Private Sub OPT_ApplyTo0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ApplyTo1.CheckedChanged, OPT_ApplyTo0.CheckedChanged
        mvarApplyTo = GetOption(OPT_ApplyTo)
    End Sub
    Private Sub BTN_OK_Click() Handles BTN_OK.Click
        ' If ChangeGrid fails partway, cells written before the error keep their new values, and
        ' the dialog stays open after the warning.
        On Error GoTo ErrHandler
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ChangeGrid()

        Windows.Forms.Cursor.Current = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
ErrHandler:
        Dim str As String
        str = "An error occurred changing units. Values shown in window"
        str = str & " may be in error. Rerun model to insure correct values."
        MsgBox(str, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Err.Number = 0


    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub BTN_UsePreferred_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UsePreferred.Click
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim preferredUnit As String
        Dim idx As Integer
        With PropOutputParams(OutputParameter.PropertyIndex)
            If .UnitType = -1 Then
                Exit Sub
            End If
            ' When the preferred unit for this unit type is not in the list, nothing changes and
            ' the dialog stays open.
            preferredUnit = ParameterData.PreferredUnits(.UnitType)
            idx = Find_ListBox_ListIndex(LST_Units, preferredUnit)
            If idx > -1 Then
                LST_Units.SelectedIndex = idx
                Call BTN_OK_Click()
            End If
        End With
    End Sub
End Class
