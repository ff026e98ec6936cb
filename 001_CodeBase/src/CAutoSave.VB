Friend Class CAutoSave

    Private mvarNumMinutes As Int32
    Private mvarNumMinuesToAutoSave As Int32
    Public AutoSaveStarted As Boolean

    Private Sub Class_Initialize_Renamed()

        mvarNumMinutes = 0
        mvarNumMinuesToAutoSave = 10

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Public Sub Increment()

        mvarNumMinutes = mvarNumMinutes + 1

        If mvarNumMinutes >= mvarNumMinuesToAutoSave And DemoType = 0 And ViewerVersion = False Then
            If AutoSaveStarted = False Then
                AutoSaveStarted = True
                FORMMDI.MNU_FileSave()
                mvarNumMinutes = 0
            End If

        End If

    End Sub
    Public Sub StartAutoSave()

        If DemoType = 0 Then
            mvarNumMinutes = 0
            FORMMDI.TIM_AutoSave.Enabled = True
        Else
            mvarNumMinutes = 0
            FORMMDI.TIM_AutoSave.Enabled = False
        End If

    End Sub

    Public Sub StopAutoSave()
        Try
            mvarNumMinutes = 0

            FORMMDI.TIM_AutoSave.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
    Public Property NumMinuesToAutoSave() As Int32
        Get

            NumMinuesToAutoSave = mvarNumMinuesToAutoSave

        End Get
        Set(ByVal value As Int32)

            If value > 0 And value < 60 Then
                mvarNumMinuesToAutoSave = value
            Else
                mvarNumMinuesToAutoSave = 10
                GeneralPref.AutoSaveMinutes = mvarNumMinuesToAutoSave
            End If

        End Set
    End Property

End Class
