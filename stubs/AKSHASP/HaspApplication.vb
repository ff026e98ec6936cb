' Stand-in for the HASP COM class AKSHASP.HaspApplication: it makes the feature, key and collection objects.
Namespace Global.AKSHASP
    Public Class HaspApplication

        ''' <summary>
        ''' Feature number used by ProgNumDefaultFeature.
        ''' </summary>
        Private Const DefaultFeatureNumber As Integer = 0

        Public Function FromProgNumFeature(ByVal FeatureNumber As Integer) As HaspFeature
            Return New HaspFeature(FeatureNumber)
        End Function

        Public ReadOnly Property ProgNumDefaultFeature As HaspFeature
            Get
                Return FromProgNumFeature(DefaultFeatureNumber)
            End Get
        End Property

        ''' <summary>
        ''' A key object for the feature. It is not logged in.
        ''' </summary>
        Public Function Hasp(ByVal Feature As HaspFeature) As Global.AKSHASP.Hasp
            Return New Global.AKSHASP.Hasp(Feature)
        End Function

        ''' <summary>
        ''' A new, empty byte collection.
        ''' </summary>
        Public ReadOnly Property Collection As HaspCollection
            Get
                Return New HaspCollection
            End Get
        End Property
    End Class
End Namespace
