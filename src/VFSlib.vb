''' <summary>Soil parameters for the filter strip and PRZM's horizons.</summary>
Module VFSlib

    ''' <summary>
    ''' The properties of a USDA texture class (1 to 12): 0 field capacity, 1 wilting point, 2
    ''' saturated conductivity (cm/h), 3 suction (cm), 4 sand (%) and 5 clay (%). A class below 1
    ''' takes the class nearest to FC and WP (class 5 has no water data and is never chosen).
    ''' With blnSI the conductivity comes in m/s and the suction in m.
    ''' </summary>
    Public Function AssignSoilProperty(ByVal SoilClass As Integer, ByVal FC As Single, ByVal WP As Single, ByVal blnSI As Boolean) As Single()
        Dim variables(,) As Single = {{-1, -1, -1, -1, -1, -1}, {0.091, 0.033, 23.56, 4.95, 92, 3}, {0.125, 0.055, 5.98, 6.13, 82, 6},
            {0.207, 0.095, 2.18, 11.01, 58, 10}, {0.33, 0.133, 0.68, 16.68, 17, 13}, {-1, -1, -1, -1, 10, 5}, {0.27, 0.117, 1.32, 8.89, 43, 18},
            {0.255, 0.148, 0.3, 21.85, 58, 27}, {0.366, 0.208, 0.2, 27.3, 10, 34}, {0.318, 0.197, 0.2, 20.88, 32, 34},
            {0.339, 0.239, 0.12, 23.9, 52, 42}, {0.387, 0.25, 0.1, 29.22, 6, 47}, {0.396, 0.272, 0.06, 31.63, 22, 58}}
        If SoilClass < 1 Or SoilClass > 12 Then
            Dim rmin As Double = Double.MaxValue
            For id As Integer = 1 To 12
                If id <> 5 Then
                    Dim r0 As Double = (FC - variables(id, 0)) ^ 2 + (WP - variables(id, 1)) ^ 2
                    If r0 < rmin Then
                        rmin = r0
                        SoilClass = id
                    End If
                End If
            Next
        End If
        Dim props(5) As Single
        For i As Integer = 0 To 5
            props(i) = variables(SoilClass, i)
        Next
        If blnSI Then
            props(2) = props(2) / 100 / 3600
            props(3) = props(3) / 100
        End If
        Return props
    End Function

End Module
