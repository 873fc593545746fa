''' <summary>
''' Computes the thermal expansion coefficients of the pipe and of the primary element for one
''' flowing condition. Each one is a cubic in that condition's converted temperature, using
''' coefficients A–D from the pipe material table. The constructor calculates both once and caches
''' them in the Results entry for that condition. The two properties only read that cache.
''' </summary>
Public Class LE_Calc_Alpha
    Private m_AlphaPipe As Single
    Private m_AlphaPrimary As Single
    Private m_Condition As Condition

    Public Sub New(ByVal FlowingCondition As Condition)
        m_Condition = FlowingCondition
        ' Condition.None has no temperature to use, so the instance is left without counting a
        ' call or touching the cache.
        If m_Condition = Condition.None Then
            Exit Sub
        End If

AddMethodCall:
        ' Each construction counts against a global call budget; once CallTotal passes
        ' CallTotalLimit the constructor returns before calculating and the cache stays as it was.
        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

AddMethodEqOrder:
        Results.DebugAddEqOrder("Alpha New" & vbTab & CInt(m_Condition))

        ' Zero marks a value as not yet computed: if either value is still 0, both are
        ' recalculated and overwritten, so a genuine result of 0 is recomputed on every
        ' construction.
        If Results(m_Condition).AlphaPipe = 0 _
        Or Results(m_Condition).AlphaPrimary = 0 Then
            Calculate_Alpha()
            Results(m_Condition).AlphaPipe = m_AlphaPipe
            Results(m_Condition).AlphaPrimary = m_AlphaPrimary
        End If
    End Sub
    Public ReadOnly Property AlphaPipe() As Single
        Get
            ' Past the call limit, Exit Property returns the Single default, so callers get 0
            ' instead of the cached value.
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("ALPHA PIPE PROPERTY")

            Return Results(m_Condition).AlphaPipe

        End Get
    End Property
    Public ReadOnly Property AlphaPrimary() As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("ALPHA PRIMARY PROPERTY")

            Return Results(m_Condition).AlphaPrimary

        End Get
    End Property
    Private Sub Calculate_Alpha()
        Dim AlphaA, AlphaB, AlphaC, AlphaD As Single
        Dim Material As String = ""
        Dim TemperatureUsed As Single
        ' Any condition other than these three leaves TemperatureUsed at 0, which reduces each
        ' alpha to its A coefficient.
        Select Case m_Condition
            Case Condition.Min
                TemperatureUsed = ConvertToR(FormVariables.TemperatureMin)
            Case Condition.Norm
                TemperatureUsed = ConvertToR(FormVariables.TemperatureNorm)
            Case Condition.Max
                TemperatureUsed = ConvertToR(FormVariables.TemperatureMax)
        End Select
AnotherMaterial:
        'PipeMaterial
        Material = FormVariables.PipeMaterial
        ' And binds tighter than Or, so the table is used for any named material, and for Other
        ' only when the custom factor is 0. Otherwise m_AlphaPipe keeps 0, and that 0 is what gets
        ' stored.
        If UCase(Material) <> "OTHER" _
        Or UCase(Material) = "OTHER" And FormVariables.CustomPIPE_MaterialThermalExpFactor = 0 Then
            ' Material must be assigned before the GetMaterial reads, because they return
            ' coefficients for whichever material was set last; the primary block below reassigns
            ' it.
            DB.PipeTable.Material = Material

            AlphaA = DB.PipeTable.GetMaterialA
            AlphaB = DB.PipeTable.GetMaterialB
            AlphaC = DB.PipeTable.GetMaterialC
            AlphaD = DB.PipeTable.GetMaterialD

            ' Example: A = 10, B = 0.5, C = 0, D = 0 at T = 100 gives 10 + 50 = 60.
            m_AlphaPipe = AlphaA + (AlphaB * TemperatureUsed) + (AlphaC * (TemperatureUsed ^ 2)) + (AlphaD * (TemperatureUsed ^ 3))

            Results.DebugListAdd("8.1.1", m_Condition, "Alpha Pipe", m_AlphaPipe)
            Results.DebugListAdd("Constant", m_Condition, "Alpha A", AlphaA)
            Results.DebugListAdd("Constant", m_Condition, "Alpha B", AlphaB)
            Results.DebugListAdd("Constant", m_Condition, "Alpha C", AlphaC)
            Results.DebugListAdd("Constant", m_Condition, "Alpha D", AlphaD)

        End If
        Material = FormVariables.PrimaryMaterial
        If UCase(Material) <> "OTHER" _
        Or UCase(Material) = "OTHER" And FormVariables.CustomPRIMARY_MaterialThermalExpFactor = 0 Then
            DB.PipeTable.Material = Material

            AlphaA = DB.PipeTable.GetMaterialA
            AlphaB = DB.PipeTable.GetMaterialB
            AlphaC = DB.PipeTable.GetMaterialC
            AlphaD = DB.PipeTable.GetMaterialD

            m_AlphaPrimary = AlphaA + (AlphaB * TemperatureUsed) + (AlphaC * (TemperatureUsed ^ 2)) + (AlphaD * (TemperatureUsed ^ 3))

            Results.DebugListAdd("8.1.1", m_Condition, "Alpha Primary", m_AlphaPrimary)
            Results.DebugListAdd("Constant", m_Condition, "Alpha A", AlphaA)
            Results.DebugListAdd("Constant", m_Condition, "Alpha B", AlphaB)
            Results.DebugListAdd("Constant", m_Condition, "Alpha C", AlphaC)
            Results.DebugListAdd("Constant", m_Condition, "Alpha D", AlphaD)

        End If

    End Sub
End Class
