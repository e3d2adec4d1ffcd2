' Written by hand: an SDK build generates no My.Resources code.
Namespace My.Resources

    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("BallParkEstimator.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>The Sheathing, Thickness and Spacing reference rows, as XML.</summary>
        Friend ReadOnly Property ReferenceList() As String
            Get
                Return ResourceManager.GetString("ReferenceList")
            End Get
        End Property

        ''' <summary>The span limits per product, span type, loading, spacing and deck thickness, as XML.</summary>
        Friend ReadOnly Property ProductSpanLengthCheck() As String
            Get
                Return ResourceManager.GetString("ProductSpanLengthCheck")
            End Get
        End Property

    End Module

End Namespace
