''' <summary>
''' A drop-down list of units: an AFTComboBox that the Load_*_Units and Load*ComboBox routines fill
''' with the units of one family, each item's InternalName being the unit's name.
''' </summary>
Friend Class AFTUnitComboBox
    Inherits AFTComboBox

End Class
