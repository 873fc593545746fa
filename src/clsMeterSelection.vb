''' <summary>
''' Holds one meter model's selection result: its flow range and unit, two in-range texts, and three
''' pressure checks (vapor, line and differential). Each check is kept both as a Boolean flag and as
''' a status text, and the text is derived from the flag. The constructor and the three Boolean
''' setters are the only places that write the status texts, and the read-only str properties return
''' them. A true flag reads "Warning" after construction but "Error" once it has been assigned
''' through its property, while false reads "Ok" either way.
''' </summary>
Public Class clsMeterSelection
    Private m_Model As String
    Private m_MinFlow As Single
    Private m_MaxFlow As Single
    Private m_FlowUnit As String
    ''' <summary>
    ''' Stored and returned as given, with no parsing or checking against MinFlow and MaxFlow.
    ''' </summary>
    Private m_InRangeMin As String
    Private m_InRangeMax As String

    ''' <summary>
    ''' Each flag pairs with the status text of the same suffix below, and the two are kept in step.
    ''' </summary>
    Private m_ErrVP As Boolean
    Private m_ErrLP As Boolean
    Private m_ErrDP As Boolean

    Private m_strErrVP As String
    Private m_strErrLP As String
    Private m_strErrDP As String


    ''' <summary>
    ''' Flow limits and texts are copied as they are, with no check that MinFlow is at most MaxFlow.
    ''' </summary>
    Sub New(ByVal Model As String, ByVal MinFlow As Single, ByVal MaxFlow As Single, ByVal FlowUnit As String, ByVal InRangeMin As String, ByVal InRangeMax As String, ByVal ErrorVaporPressure As Boolean, ByVal ErrorLinePressure As Boolean, ByVal ErrorDP As Boolean)
        m_Model = Model
        m_MinFlow = MinFlow
        m_MaxFlow = MaxFlow
        m_FlowUnit = FlowUnit
        m_InRangeMin = InRangeMin
        m_InRangeMax = InRangeMax

        m_ErrVP = ErrorVaporPressure
        m_ErrLP = ErrorLinePressure
        m_ErrDP = ErrorDP

        ' For example, passing ErrorVaporPressure = True and the other two False gives "Warning",
        ' "Ok", "Ok".
        If ErrorVaporPressure Then
            m_strErrVP = "Warning"
        Else
            m_strErrVP = "Ok"
        End If

        If ErrorLinePressure Then
            m_strErrLP = "Warning"
        Else
            m_strErrLP = "Ok"
        End If

        If ErrorDP Then
            m_strErrDP = "Warning"
        Else
            m_strErrDP = "Ok"
        End If

    End Sub

    Public Property Model() As String
        Get
            Return m_Model
        End Get
        Set(ByVal value As String)
            m_Model = value
        End Set
    End Property

    Public Property MinFlow() As Single
        Get
            Return m_MinFlow
        End Get
        Set(ByVal value As Single)
            m_MinFlow = value
        End Set
    End Property

    Public Property MaxFlow() As Single
        Get
            Return m_MaxFlow
        End Get
        Set(ByVal value As Single)
            m_MaxFlow = value
        End Set
    End Property

    Public Property FlowUnit() As String
        Get
            Return m_FlowUnit
        End Get
        Set(ByVal value As String)
            m_FlowUnit = value
        End Set
    End Property


    Public Property InRangeMin() As String
        Get
            Return m_InRangeMin
        End Get
        Set(ByVal value As String)
            m_InRangeMin = value
        End Set
    End Property

    Public Property InRangeMax() As String
        Get
            Return m_InRangeMax
        End Get
        Set(ByVal value As String)
            m_InRangeMax = value
        End Set
    End Property


    ''' <summary>
    ''' Setting this flag rewrites the vapor status text as well, so strErrorPressureVapor always
    ''' follows the last value assigned.
    ''' </summary>
    Public Property ErrorPressureVapor() As Boolean
        Get
            Return m_ErrVP
        End Get
        Set(value As Boolean)
            ' A true value here gives "Error", not the constructor's "Warning", so the text shows
            ' which path last set the flag.
            If value = True Then
                m_strErrVP = "Error"
            Else
                m_strErrVP = "Ok"
            End If
            m_ErrVP = value
        End Set
    End Property

    Public Property ErrorLinePressure() As Boolean
        Get
            Return m_ErrLP
        End Get
        Set(value As Boolean)
            If value = True Then
                m_strErrLP = "Error"
            Else
                m_strErrLP = "Ok"
            End If
            m_ErrLP = value
        End Set
    End Property


    Public Property ErrorDiffPressure() As Boolean
        Get
            Return m_ErrDP
        End Get
        Set(value As Boolean)
            If value = True Then
                m_strErrDP = "Error"
            Else
                m_strErrDP = "Ok"
            End If
            m_ErrDP = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only: the text changes only through the constructor or the ErrorPressureVapor setter.
    ''' </summary>
    Public ReadOnly Property strErrorPressureVapor() As String
        Get
            Return m_strErrVP

        End Get

    End Property

    Public ReadOnly Property strErrorLinePressure() As String
        Get
            Return m_strErrLP

        End Get

    End Property

    Public ReadOnly Property strErrorDiffPressure() As String
        Get
            Return m_strErrDP

        End Get

    End Property

End Class
