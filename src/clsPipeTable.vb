''' <summary>
''' The pipe table of the database (DB.PipeTable). clsLoadDB.Fill hands it the materials (nMATERIAL),
''' the schedule lists (SCHLIST), the column codes (PIPETBL1SIZECODE) and the rows (PIPETBL1). A row
''' holds the nominal size in inches, then one inside diameter in inches for each column code. A
''' schedule list ties a material's IDcode (ListCode) and a schedule name to a column (SizeCode).
''' Set Material, Schedule, Nominal and Metric, then read the answers.
''' </summary>
Public Class clsPipeTable
    Private m_Materials As New List(Of clsPipeMaterial)
    Private m_ScheduleLists As New List(Of clsScheduleList)
    Private m_Rows As New List(Of Single())
    Private m_SizeCodes As String() = New String() {}

    Public Material As String = ""
    Public Schedule As String = ""
    Public Nominal As String = ""
    Public Metric As Boolean

    Public WriteOnly Property AddMaterialProperties() As clsPipeMaterial
        Set(ByVal value As clsPipeMaterial)
            m_Materials.Add(value)
        End Set
    End Property

    Public WriteOnly Property AddScheduleLists() As clsScheduleList
        Set(ByVal value As clsScheduleList)
            m_ScheduleLists.Add(value)
        End Set
    End Property

    Public WriteOnly Property AddTableRow() As Single()
        Set(ByVal value As Single())
            m_Rows.Add(value)
        End Set
    End Property

    Public Property SizeCodeArray() As String()
        Get
            Return m_SizeCodes
        End Get
        Set(ByVal value As String())
            m_SizeCodes = value
        End Set
    End Property

    ''' <summary>
    ''' The chosen material, matched by Name or ShortName; Nothing when the table has no such material.
    ''' </summary>
    Private Function SelectedMaterial() As clsPipeMaterial
        For Each mat As clsPipeMaterial In m_Materials
            If mat.Name = Material Or mat.ShortName = Material Then Return mat
        Next
        Return Nothing
    End Function

    Public ReadOnly Property GetMaterialA() As Single
        Get
            Return If(SelectedMaterial() Is Nothing, 0, SelectedMaterial.A)
        End Get
    End Property

    Public ReadOnly Property GetMaterialB() As Single
        Get
            Return If(SelectedMaterial() Is Nothing, 0, SelectedMaterial.B)
        End Get
    End Property

    Public ReadOnly Property GetMaterialC() As Single
        Get
            Return If(SelectedMaterial() Is Nothing, 0, SelectedMaterial.C)
        End Get
    End Property

    Public ReadOnly Property GetMaterialD() As Single
        Get
            Return If(SelectedMaterial() Is Nothing, 0, SelectedMaterial.D)
        End Get
    End Property

    ''' <summary>
    ''' The inside diameter for Material, Schedule and Nominal, in inches, or in mm when Metric;
    ''' 0 when the table has no such pipe.
    ''' </summary>
    Public ReadOnly Property GetPipeID() As Single
        Get
            Dim mat As clsPipeMaterial = SelectedMaterial()
            If mat Is Nothing Or Not IsNumeric(Nominal) Then Return 0
            For Each sch As clsScheduleList In m_ScheduleLists
                If sch.ListCode = mat.IDcode And sch.Name = Schedule Then
                    For Each row As Single() In m_Rows
                        If row(0) = CSng(Nominal) And sch.SizeCode < row.Length Then
                            If Metric Then Return row(sch.SizeCode) * 25.4 Else Return row(sch.SizeCode)
                        End If
                    Next
                End If
            Next
            Return 0
        End Get
    End Property
End Class
