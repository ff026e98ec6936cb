Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_RecallOptions As System.Windows.Forms.Button
    Public WithEvents BTN_SaveOptions As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Show As System.Windows.Forms.Button
    Public WithEvents BTN_SameAsParent As System.Windows.Forms.Button

End Class
