''' <summary>
''' Supplies the fluid's molar weight and keeps it in the single shared Results.Mgas, where 0 means
''' not yet calculated. Steam gets the fixed 18.01528. Custom input takes the entered MW, or base
''' specific gravity times constMair for SG input. Otherwise the first gas-table row whose two names
''' match the form supplies it. The constructor computes, and counts the call, only while the shared
''' value is 0; the property counts every read.
''' </summary>
Public Class LE_Calc_Mgas
    Private m_Mgas As Single

    Public Sub New()
        If modPublic.Results.Mgas = 0.0 Then 'not yet calculated
            With modPublic.Results
                .CallTotal += 1
                If .CallTotal > .CallTotalLimit Then
                    Exit Sub
                Else
                    .DebugAddEqOrder("Mgas New")
                End If
            End With

            Calculate_Mgas()
            modPublic.Results.Mgas = m_Mgas
        End If
    End Sub

    Public ReadOnly Property Mgas() As Single
        Get
            With modPublic.Results
                .CallTotal += 1
                If .CallTotal <= .CallTotalLimit Then
                    .DebugAddEqOrder("Mgas PROPERTY")
                    ' The recalculation refreshes only m_Mgas. The value returned is the shared
                    ' one, whatever the constructor or another path stored.
                    Calculate_Mgas()
                    Return modPublic.Results.Mgas
                Else
                    Exit Property
                End If
            End With
        End Get
    End Property

    Private Sub Calculate_Mgas()
        If modPublic.FormVariables.FluidMedium = "Steam" = True Then
            m_Mgas = 18.01528F
            Exit Sub
        End If

        If modPublic.FormVariables.CustomFluidProperties = True Then

            Select Case modPublic.FormVariables.CustomFluidDataInputType
                Case "DENSITY"
                    m_Mgas = modPublic.FormVariables.MW
                Case "MW"
                    m_Mgas = modPublic.FormVariables.MW
                Case "SG"
                    m_Mgas = modPublic.FormVariables.BaseSPG * StringConst.constMair
            End Select

            modPublic.Results.DebugListAdd("---", modPublic.Condition.None, "Mgas", m_Mgas)

        Else
            For i As Integer = 0 To DB.GasProperties.GetUpperBound(0)
                If modPublic.FormVariables.FluidType = DB.GasProperties(i).Name1 = True And modPublic.FormVariables.FluidName = DB.GasProperties(i).Name2 = True Then
                    m_Mgas = DB.GasProperties(i).MolWeight
                    Exit For
                End If
            Next i
        End If

    End Sub

End Class
