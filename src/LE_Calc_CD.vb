''' <summary>
''' Computes the discharge coefficient for a flowing condition as CD = A − B·Betaf^C. A, B and C
''' come from the non-pitot property row chosen by the meter series. The result is cached per
''' condition in Results, calculated by the constructor only while the cached value is zero.
''' </summary>
Public Class LE_Calc_CD

    Private m_CD As Single
    Private m_Condition As Condition
    Private m_A As Single
    Private m_B As Single
    Private m_C As Single

    Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition

        If m_Condition = Condition.None Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("CD New" & vbTab & CStr(m_Condition))

        If Results(m_Condition).CD = Nothing Then
            Lookup_CD()
            Results(m_Condition).CD = m_CD
        End If
    End Sub

    Public ReadOnly Property CD As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("CD PROPERTY")
            Return Results(m_Condition).CD
        End Get
    End Property

    Private Sub Lookup_CD()
        FindABC()
        Dim LE_Calc_Betaf As New LE_Calc_Betaf(m_Condition)
        Dim Betaf As Single = LE_Calc_Betaf.Betaf
        ' With A = 0.995, B = 0.1, C = 2 and Betaf = 0.5, CD = 0.995 − 0.1·0.25 = 0.970.
        m_CD = m_A - m_B * Betaf ^ m_C

        Results.DebugListAdd("4.3.2", m_Condition, "CD", m_CD)
    End Sub

    Private Sub FindABC()
        Dim m_Name As String = ""
        Dim i As Integer

        ' Standard and Remote Seals share the COIN row; an unlisted series leaves the name empty.
        Select Case FormVariables.MeterSeries
            Case Is = "Low Loss (V/LPL)"
                m_Name = "LPL"
            Case Is = "Classical (SSL)"
                m_Name = "SSL"
            Case Is = "Nozzle (SSM)"
                m_Name = "SSM"
            Case Is = "Standard"
                m_Name = "COIN"
            Case Is = "Remote Seals"
                m_Name = "COIN"
            Case Is = "CV"
                m_Name = "CV"
            Case Is = "V-Brass"
                m_Name = "V Brass"
        End Select

        If NonPitotProperties IsNot Nothing Then
            For i = 0 To NonPitotProperties.GetUpperBound(0)
                ' The first row with a matching name wins; if none matches, A, B and C stay 0, CD
                ' comes out 0, and the cache treats it as not yet calculated.
                If NonPitotProperties(i).Name = m_Name Then
                    m_A = NonPitotProperties(i).Cd_A
                    m_B = NonPitotProperties(i).Cd_B
                    m_C = NonPitotProperties(i).Cd_C

                    Exit For
                End If
            Next
        End If

        Results.DebugListAdd("Constants", m_Condition, m_Name, m_A)
        Results.DebugListAdd("Constants", m_Condition, m_Name, m_B)
        Results.DebugListAdd("Constants", m_Condition, m_Name, m_C)

    End Sub

End Class
