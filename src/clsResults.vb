''' <summary>
''' Holds the results of a flow calculation: four per-condition result sets (Min, Norm, Max, Base)
''' reached through a default indexer, plus scalar results shared across conditions, message and
''' warning lists, and debug traces that record calls in order. Clear resets all of this for a new
''' run. CreateTable must run once before FillResultsTable, which writes the Min, Norm and Max
''' values of the object named Results (which may differ from this instance) into fixed rows of tbl.
''' clsResultsEachCondition holds the values for one condition, and clsChartPoint pairs an id with
''' an X value (exposed as FlowRate) and a Y value.
''' </summary>
Public Class clsResults
    'Compiled Private Results
    Private Min As New clsResultsEachCondition
    Private Norm As New clsResultsEachCondition
    Private Max As New clsResultsEachCondition
    Private Base As New clsResultsEachCondition

    'Compiled Public Results
    Public FlowEquation As Integer
    Public Beta As Single
    Public D As Single
    Public h As Single
    Public KpFinal As Single
    Public BetaFinal As Single
    Public L As Single
    Public Mgas As Single
    Public Vp As Single

    Public MeterRangeMin As Single
    Public MeterRangeMax As Single
    Public MeterModel As String

    Public MessageList_Short() As String
    Public MessageList_Long() As String
    Public WarningList_Short() As String
    Public WarningList_Long() As String

    'Cached conditions used to test if re-calculation should run
    Private m_REmin As Single
    Private m_REmin_spec As Single
    Private m_REmax_spec As Single
    Private m_FluidCode As Integer
    Private m_TempMin As Single
    Private m_TempMax As Single
    Private m_BetaMax As Single
    Private m_BetaMin As Single

    'Error testing variables
    Public CallTotal As Integer
    Public CallTotalLimit As Integer = 5000

    ''' <summary>
    ''' Maps a Condition to one of the four private result objects. An unmatched value reads as
    ''' Nothing and is silently ignored on write. Setting replaces the stored object, so references
    ''' obtained earlier keep pointing at the old instance.
    ''' </summary>
    Default Public Property Item(ByVal FlowCondition As Condition) As clsResultsEachCondition
        Get
            Select Case FlowCondition
                Case Condition.Min : Return Min
                Case Condition.Norm : Return Norm
                Case Condition.Max : Return Max
                Case Condition.Base : Return Base
                Case Else : Return Nothing
            End Select
        End Get
        Set(ByVal value As clsResultsEachCondition)
            Select Case FlowCondition
                Case Condition.Min : Min = value
                Case Condition.Norm : Norm = value
                Case Condition.Max : Max = value
                Case Condition.Base : Base = value
            End Select
        End Set
    End Property

    Public Sub Clear()
        ' The condition objects are cleared in place rather than replaced, so any reference
        ' already taken through the indexer sees the zeroed values.
        Min.Clear()
        Norm.Clear()
        Max.Clear()
        Base.Clear()
        FlowEquation = 0
        Beta = 0
        D = 0
        h = 0
        KpFinal = 0
        BetaFinal = 0
        L = 0
        Mgas = 0

        ' Setting the debug arrays to Nothing makes the next DebugAddEqOrder or DebugListAdd call
        ' start again at index 0.
        DebugList = Nothing
        DebugEqOrder = Nothing
        CallTotal = 0

        MessageList_Short = Nothing
        MessageList_Long = Nothing
        WarningList_Short = Nothing
        WarningList_Long = Nothing


        ' Zeroing the cached conditions means the next comparison against them will not match a
        ' previous run's inputs.
        m_REmin = 0
        m_REmin_spec = 0
        m_REmax_spec = 0
        m_FluidCode = 0
        m_TempMin = 0
        m_TempMax = 0
    End Sub

    Public tbl As New DataTable
    ''' <summary>
    ''' Adds four columns (Name, then Min, Norm and Max) and pre-fills blank rows so
    ''' FillResultsTable can assign rows by index. Call this only once per table, because a second
    ''' call would try to add column names the table already has.
    ''' </summary>
    Public Function CreateTable() As DataTable
        tbl.Columns.Add("Name", GetType(String))
        tbl.Columns.Add("Min", GetType(Single))
        tbl.Columns.Add("Norm", GetType(Single))
        tbl.Columns.Add("Max", GetType(Single))

        ' 0 To 50 creates 51 rows. FillResultsTable uses rows 0 to 38, so the remaining rows stay
        ' blank.
        For i = 0 To 50
            tbl.Rows.Add("", 0, 0, 0)
        Next

        Return tbl
    End Function

    ''' <summary>
    ''' Needs CreateTable to have run first, otherwise Rows(0) does not exist. Only Min, Norm and
    ''' Max are shown here; Base values are not written to the table.
    ''' </summary>
    Public Sub FillResultsTable()
        With Results
            ' Each assignment replaces the whole row: the label first, then the Min, Norm and Max
            ' values, matching the column order set in CreateTable.
            tbl.Rows(0).ItemArray = New Object() {"AlphaPipe", .Min.AlphaPipe, .Norm.AlphaPipe, .Max.AlphaPipe}
            tbl.Rows(1).ItemArray = New Object() {"Betaf", .Min.Betaf, .Norm.Betaf, .Max.Betaf}
            tbl.Rows(2).ItemArray = New Object() {"C_Elbow", .Min.C_Elbow, .Norm.C_Elbow, .Max.C_Elbow}
            tbl.Rows(3).ItemArray = New Object() {"C_Straightrun", .Min.C_straightrun, .Norm.C_straightrun, .Max.C_straightrun}
            tbl.Rows(4).ItemArray = New Object() {"C_meter", .Min.C_meter, .Norm.C_meter, .Max.C_meter}

            tbl.Rows(5).ItemArray = New Object() {"Density", .Min.Density, .Norm.Density, .Max.Density}
            tbl.Rows(6).ItemArray = New Object() {"Density Factor", .Min.DensityFactor, .Norm.DensityFactor, .Max.DensityFactor}
            tbl.Rows(7).ItemArray = New Object() {"Df Pipe", .Min.Df_Pipe, .Norm.Df_Pipe, .Max.Df_Pipe}
            tbl.Rows(8).ItemArray = New Object() {"diameter", .Min.diameter, .Norm.diameter, .Max.diameter}
            tbl.Rows(9).ItemArray = New Object() {"DP_Elbow", .Min.DP_Elbow, .Norm.DP_Elbow, .Max.DP_Elbow}
            tbl.Rows(10).ItemArray = New Object() {"DP_Straight", .Min.DP_Straight, .Norm.DP_Straight, .Max.DP_Straight}
            tbl.Rows(11).ItemArray = New Object() {"DP_Meter", .Min.DP_Meter, .Norm.DP_Meter, .Max.DP_Meter}

            tbl.Rows(12).ItemArray = New Object() {"FaD", .Min.FaD_Pipe, .Norm.FaD_Pipe, .Max.FaD_Pipe}
            tbl.Rows(13).ItemArray = New Object() {"Flow Rate", .Min.FlowRate, .Norm.FlowRate, .Max.FlowRate}
            tbl.Rows(14).ItemArray = New Object() {"FS", .Min.FS, .Norm.FS, .Max.FS}
            tbl.Rows(15).ItemArray = New Object() {"Ftf", .Min.Ftf, .Norm.Ftf, .Max.Ftf}
            tbl.Rows(16).ItemArray = New Object() {"Fz", .Min.Fz, .Norm.Fz, .Max.Fz}

            tbl.Rows(17).ItemArray = New Object() {"hf", .Min.hf, .Norm.hf, .Max.hf}
            tbl.Rows(18).ItemArray = New Object() {"hl", .Min.hl, .Norm.hl, .Max.hl}
            tbl.Rows(19).ItemArray = New Object() {"hw", .Min.hw, .Norm.hw, .Max.hw}
            tbl.Rows(20).ItemArray = New Object() {"hw Max", .Min.hwMax, .Norm.hwMax, .Max.hwMax}

            tbl.Rows(21).ItemArray = New Object() {"k", .Min.k, .Norm.k, .Max.k}
            tbl.Rows(22).ItemArray = New Object() {"kd2", .Min.kd2, .Norm.kd2, .Max.kd2}

            tbl.Rows(23).ItemArray = New Object() {"N", .Min.N, .Norm.N, .Max.N}
            tbl.Rows(24).ItemArray = New Object() {"N_PLOSS", .Min.N_PLOSS, .Norm.N_PLOSS, .Max.N_PLOSS}
            tbl.Rows(25).ItemArray = New Object() {"Nr", .Min.Nr, .Norm.Nr, .Max.Nr}
            tbl.Rows(26).ItemArray = New Object() {"PPL", .Min.PPL, .Norm.PPL, .Max.PPL}
            tbl.Rows(27).ItemArray = New Object() {"Pr", .Min.Pr, .Norm.Pr, .Max.Pr}

            tbl.Rows(28).ItemArray = New Object() {"r", .Min.r, .Norm.r, .Max.r}
            tbl.Rows(29).ItemArray = New Object() {"RD", .Min.RD, .Norm.RD, .Max.RD}

            tbl.Rows(30).ItemArray = New Object() {"SG", .Min.SG, .Norm.SG, .Max.SG}
            tbl.Rows(31).ItemArray = New Object() {"Steam R4 Pressure", .Min.SteamR4Pressure, .Norm.SteamR4Pressure, .Max.SteamR4Pressure}
            tbl.Rows(32).ItemArray = New Object() {"Steam R4 Temperature", .Min.SteamR4Temperature, .Norm.SteamR4Temperature, .Max.SteamR4Temperature}

            tbl.Rows(33).ItemArray = New Object() {"Tr", .Min.Tr, .Norm.Tr, .Max.Tr}

            tbl.Rows(34).ItemArray = New Object() {"V", .Min.V, .Norm.V, .Max.V}
            tbl.Rows(35).ItemArray = New Object() {"Viscosity", .Min.Viscosity, .Norm.Viscosity, .Max.Viscosity}

            tbl.Rows(36).ItemArray = New Object() {"Y", .Min.Y, .Norm.Y, .Max.Y}
            tbl.Rows(37).ItemArray = New Object() {"Ycrit", .Min.Ycrit, .Norm.Ycrit, .Max.Ycrit}

            tbl.Rows(38).ItemArray = New Object() {"Z", .Min.Z, .Norm.Z, .Max.Z}
        End With
    End Sub

    'Error testing variables
    Public Sub DebugAddEqOrder(ByVal EquationName As String)
        ' l is the next free index: 0 when the array is Nothing, otherwise upper bound plus one.
        ' With three entries (indices 0 to 2), l is 3.
        Dim l As Integer
        If DebugEqOrder Is Nothing Then l = 0 Else l = DebugEqOrder.GetUpperBound(0) + 1

        ' The array grows by one element per call and ReDim Preserve copies the existing entries
        ' each time, so the cost of each call grows with the length of the trace.
        ReDim Preserve DebugEqOrder(l)
        DebugEqOrder(l) = EquationName


        ' With the default CallTotalLimit of 5000, this fires when l reaches 4999, which is the
        ' 5000th recorded name, and on every call after that.
        If l > CallTotalLimit - 2 Then
            Dim a As String = ""
            For i = 0 To DebugEqOrder.GetUpperBound(0)
                ' Builds one newline-separated string of every equation name recorded so far, in
                ' call order.
                a = a & DebugEqOrder(i) & vbNewLine
            Next
        End If

    End Sub

    Public DebugEqOrder() As String

    ''' <summary>
    ''' One debug record. Result is kept as text, and Symbol is not set by DebugListAdd.
    ''' </summary>
    Public Structure List
        Public EQnumber As String
        Public Symbol As String
        Public Description As String
        Public Result As String
        Public FlowCondition As Condition
    End Structure

    Public DebugList() As List
    ''' <summary>
    ''' Appends a record using the same grow-by-one pattern as DebugAddEqOrder, keeping entries in
    ''' call order together with the condition they belong to.
    ''' </summary>
    Public Sub DebugListAdd(ByVal Equation As String, ByVal FlowCondition As Condition, ByVal Description As String, ByVal Result As Single)
        Dim l As Integer
        If DebugList Is Nothing Then l = 0 Else l = DebugList.GetUpperBound(0) + 1
        ReDim Preserve DebugList(l)
        DebugList(l).EQnumber = Equation
        DebugList(l).FlowCondition = FlowCondition
        DebugList(l).Description = Description
        ' CStr formats the Single using the current culture, so the decimal separator in the
        ' stored text depends on locale.
        DebugList(l).Result = CStr(Result)
    End Sub

End Class

'Individual conditions class
Public Class clsResultsEachCondition
    Public AlphaPipe As Single
    Public AlphaPrimary As Single
    Public C_Elbow As Single
    Public C_straightrun As Single
    Public C_meter As Single
    Public Betaf As Single
    Public CD As Single
    Public Density As Single
    Public DensityFactor As Single
    Public df_Orifice As Single
    Public Df_Pipe As Single
    Public diameter As Single
    Public DP_Elbow As Single
    Public DP_Straight As Single
    Public DP_Meter As Single
    Public E As Single
    Public FaD_Pipe As Single
    Public Fad_Primary As Single
    Public Fa_Avg As Single
    Public FlowRate As Single
    Public FS As Single
    Public Ftf As Single
    Public Fz As Single
    Public height As Single
    Public hf As Single
    Public hl As Single
    Public hw As Single
    Public hwMax As Single
    Public k As Single
    Public kd2 As Single
    Public Kp As Single
    Public N As Single
    Public Nr As Single
    Public N_PLOSS As Single
    Public PPL As Single
    Public Pr As Single
    Public r As Single
    Public Resonance As Single
    Public RD As Single
    Public SG As Single
    Public SteamR4Temperature As Single
    Public SteamR4Pressure As Single
    Public Tr As Single
    Public V As Single
    Public Viscosity As Single
    Public Velocity As Single
    Public Y As Single
    Public Ycrit As Single
    Public Z As Single
    Public Error50 As Boolean
    Public Error51 As Boolean

    ''' <summary>
    ''' Resets every numeric field to 0 and both error flags to False. clsResults.Clear calls this
    ''' on all four condition objects.
    ''' </summary>
    Public Sub Clear()
        AlphaPipe = 0
        AlphaPrimary = 0
        C_Elbow = 0
        C_straightrun = 0
        C_meter = 0
        Betaf = 0
        CD = 0
        Density = 0
        DensityFactor = 0
        df_Orifice = 0
        Df_Pipe = 0
        diameter = 0
        DP_Elbow = 0
        DP_Straight = 0
        DP_Meter = 0
        E = 0
        FaD_Pipe = 0
        Fad_Primary = 0
        Fa_Avg = 0
        FlowRate = 0
        FS = 0
        Ftf = 0
        Fz = 0
        height = 0
        hf = 0
        hl = 0
        hw = 0
        hwMax = 0
        k = 0
        Kp = 0
        kd2 = 0
        N = 0
        Nr = 0
        N_PLOSS = 0
        PPL = 0
        Pr = 0
        r = 0
        Resonance = 0
        RD = 0
        SG = 0
        SteamR4Temperature = 0
        SteamR4Pressure = 0
        Tr = 0
        V = 0
        Viscosity = 0
        Velocity = 0
        Y = 0
        Ycrit = 0
        Z = 0
        Error50 = False
        Error51 = False
    End Sub
End Class

Public Class clsChartPoint
    Private m_id As Integer
    Private m_Y As Single
    Private m_X As Single

    ''' <summary>
    ''' X is stored in m_X, which the FlowRate property later reads back. The id is kept as given
    ''' and is not checked for uniqueness.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal X As Single, ByVal Y As Single)
        m_id = id
        m_X = X
        m_Y = Y
    End Sub
    Public Property ID() As Integer
        Get
            Return m_id
        End Get
        Set(ByVal value As Integer)
            m_id = value
        End Set
    End Property
    ''' <summary>
    ''' FlowRate reads and writes the X coordinate stored in m_X, so the X passed to the constructor
    ''' is the value FlowRate returns.
    ''' </summary>
    Public Property FlowRate() As Single
        Get
            Return m_X
        End Get
        Set(ByVal value As Single)
            m_X = value
        End Set
    End Property
    ''' <summary>
    ''' Y_Value reads and writes the Y coordinate set in the constructor.
    ''' </summary>
    Public Property Y_Value() As Single
        Get
            Return m_Y
        End Get
        Set(ByVal value As Single)
            m_Y = value
        End Set
    End Property
End Class
