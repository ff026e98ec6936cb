' Stand-in for the HASP COM class AKSHASP.HaspFeature: a feature number with its login options.
Namespace Global.AKSHASP
    Public Class HaspFeature

        Friend ReadOnly FeatureNumber As Integer
        Friend Options As Integer

        Friend Sub New(ByVal Number As Integer)
            FeatureNumber = Number
        End Sub

        ''' <summary>
        ''' Adds the AddOptions bits and clears the RemoveOptions bits; True when stored.
        ''' </summary>
        Public Function SetOptions(ByVal AddOptions As Integer, ByVal RemoveOptions As Integer) As Boolean
            Options = (Options Or AddOptions) And Not RemoveOptions
            Return True
        End Function
    End Class
End Namespace
