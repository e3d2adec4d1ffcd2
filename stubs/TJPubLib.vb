' Stand-in for the maker's floor-performance rating library (TJPubLib and JalraRix.PAE), which
' can't be had. This is NOT the real rating model: it gives a plain rating computed from the
' arguments, so that a longer span or a wider joist spacing rates lower and stiffer joist values
' or a thicker deck rate higher. Authenticate stands in for a sign-in service.

Namespace TJPubLib

    Public Class TJAppsProbsException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Namespace Security
        Public Class TJBusinessPrincipal
            Public Shared Function Authenticate(ByVal userName As String, ByVal password As String) As TJBusinessPrincipal
                Return New TJBusinessPrincipal
            End Function
        End Class
    End Namespace

    Namespace TJEnums.Factors
        Public Enum BuildingCode
            None = 0
        End Enum
        Public Enum MemberType
            None = 0
        End Enum
        Public Enum ProductGroup
            None = 0
        End Enum
        Public Enum StructuralSystem
            None = 0
        End Enum
    End Namespace

    Namespace TJEnums.FloorPerformance
        Public Enum CeilingType
            None = 0
        End Enum
        Public Enum StrappingType
            None = 0
        End Enum
    End Namespace

End Namespace

Namespace JalraRix.PAE

    Public Class FloorPerformanceSolution
        Public SolutionValue As Double
    End Class

    Namespace TJFloorPerformance
        Public Class FloorPerformance
            ''' <summary>
            ''' Rating = 10 x joist stiffness x (1 + deck thickness) / (span in feet squared x
            ''' spacing in feet), with the stiffness the sum of the joist values and the deck's
            ''' lateral values. vLength is the joist length in inches, vSpacing inches on center.
            ''' </summary>
            Public Shared Function GetTJProRating_TJI(ByVal security As TJPubLib.Security.TJBusinessPrincipal, _
                ByVal code As TJPubLib.TJEnums.Factors.BuildingCode, ByVal member As TJPubLib.TJEnums.Factors.MemberType, _
                ByVal structuralSystem As TJPubLib.TJEnums.Factors.StructuralSystem, ByVal group As TJPubLib.TJEnums.Factors.ProductGroup, _
                ByVal strapping As TJPubLib.TJEnums.FloorPerformance.StrappingType, ByVal ceiling As TJPubLib.TJEnums.FloorPerformance.CeilingType, _
                ByVal isImperial As Boolean, ByVal floor As Boolean, ByVal hasStrapping As Boolean, ByVal hasBlocking As Boolean, _
                ByVal joistProduct As Boolean, ByVal hasCeiling As Boolean, ByVal webStiffener As Boolean, ByVal flangeStiffeners As Boolean, _
                ByVal vLength As Single, ByVal vDepth As Single, ByVal vSpacing As Single, ByVal lats As Byte, ByVal vibration As Byte, _
                ByVal safetyFactor As Single, ByVal deadToLive As Single, ByVal cLat As Single, ByVal aLat As Single, _
                ByVal latAdjustment As Single, ByVal deckThickness As Single, ByVal stiffenerFactor As Byte, _
                ByVal joistCLL As Single, ByVal aLL2 As Single, ByVal aDb2 As Single, ByVal cDb As Single, ByVal joistClL2 As Single, _
                ByVal joistSpacingCm As Single, ByVal aLL As Single, ByVal aDb As Single, ByRef errorMessage As Boolean) As FloorPerformanceSolution

                Dim joist As Single = joistCLL + aLL2 + aDb2 + cDb + joistClL2 + joistSpacingCm + aLL + aDb
                If joist = 0 Then
                    errorMessage = True
                    Throw New TJPubLib.TJAppsProbsException("No joist properties for this product")
                End If
                Dim stiffness As Double = (joist + cLat + aLat + latAdjustment) * (1 + deckThickness)
                Dim spanFeet As Double = vLength / 12
                Return New FloorPerformanceSolution With {.SolutionValue = 10 * stiffness / (spanFeet * spanFeet * vSpacing / 12)}
            End Function
        End Class
    End Namespace

End Namespace
