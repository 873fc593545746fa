''' <summary>
''' Finds the pipe inside diameter, shared by all conditions and cached in Results.D. It comes from
''' a pipe table lookup, a typed tube ID, or an equivalent diameter for a rectangular duct.
''' </summary>
Public Class LE_Calc_D

    Private m_D As Single

    Sub New()
        ' A nonzero cached diameter converts to True and skips recalculation.
        If Results.D Then Exit Sub

        Results.CallTotal += 1
        If Results.CallTotal > Results.CallTotalLimit Then Exit Sub

        Results.DebugAddEqOrder("D New")

        Calculate_D()
        Results.D = m_D
    End Sub

    Public ReadOnly Property D As Single
        Get
            Results.CallTotal += 1
            If Results.CallTotal > Results.CallTotalLimit Then Exit Property

            Results.DebugAddEqOrder("D PROPERTY")
            Return Results.D
        End Get
    End Property

    Private Sub Calculate_D()
        'Connect to PipeTable
        Select Case FormVariables.PipeUnits
            ' The unit flag must be set before the lookup; units other than in or mm leave the
            ' table's previous setting.
            Case "in" : Pipetable.Metric = False
            Case "mm" : Pipetable.Metric = True
        End Select

        Select Case FormVariables.PipeStyle
            Case Is = "Pipe"
                PipeTable.Material = FormVariables.PipeMaterial
                PipeTable.Schedule = FormVariables.PipeSchedule
                PipeTable.Nominal = FormVariables.PipeNominalSize
                m_D = PipeTable.GetPipeID

                Results.DebugListAdd("Pipe Table", Condition.None, "D - Pipe ID", m_D)

            Case Is = "Tube/Custom Pipe"
                Dim TubeID As Single = FormVariables.TubeID
                m_D = TubeID
                Results.DebugListAdd("3.3.1.1", Condition.None, "D - Tube ID", m_D)

            Case Is = "Duct"
                Dim h As Single = FormVariables.DuctH
                Dim W As Single = FormVariables.DuctW
                ' For h = W = 10, (100)^0.625 ≈ 17.78 and 20^0.25 ≈ 2.115, giving D ≈ 10.93.
                m_D = 1.3 * (h * w) ^ 0.625 / (h + w) ^ 0.25
                Results.DebugListAdd("3.3.1.2", Condition.None, "D - Duct ID", m_D)
        End Select
    End Sub

End Class
