''' <summary>
''' Holds three string values, Origem_DPImpFol, ValorPara_DPImpFol and ValorDe_DPImpFol, as
''' Overridable properties over private fields on top of the Info base class. It is marked for COM
''' with an AutoDual class interface built from its public members. A new instance leaves all three
''' at Nothing until they are set.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DeParaimportaFolhaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Origem_DPImpFol As String


    Private _ValorPara_DPImpFol As String


    Private _ValorDe_DPImpFol As String


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores each argument through its Overridable property rather than its field, so a subclass
    ''' that overrides a setter sees these calls while the object is still being constructed.
    ''' </summary>
    Public Sub New(ByVal Origem_DPImpFol As String, ByVal ValorPara_DPImpFol As String, ByVal ValorDe_DPImpFol As String)
        Me.Origem_DPImpFol = Origem_DPImpFol

        Me.ValorPara_DPImpFol = ValorPara_DPImpFol

        Me.ValorDe_DPImpFol = ValorDe_DPImpFol

    End Sub

    Public Overridable Property Origem_DPImpFol() As String
        Get
            Return Me._Origem_DPImpFol
        End Get
        Set(ByVal Value As String)
            Me._Origem_DPImpFol = Value
        End Set
    End Property

    Public Overridable Property ValorPara_DPImpFol() As String
        Get
            Return Me._ValorPara_DPImpFol
        End Get
        Set(ByVal Value As String)
            Me._ValorPara_DPImpFol = Value
        End Set
    End Property

    Public Overridable Property ValorDe_DPImpFol() As String
        Get
            Return Me._ValorDe_DPImpFol
        End Get
        Set(ByVal Value As String)
            Me._ValorDe_DPImpFol = Value
        End Set
    End Property

    Private _columnNames As _DeParaimportaFolha.DeParaimportaFolhaColumnNames

    ''' <summary>
    ''' Created lazily on the first call and cached in _columnNames, so later calls return the same
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _DeParaimportaFolha.DeParaimportaFolhaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _DeParaimportaFolha.DeParaimportaFolhaColumnNames()
        Return _columnNames
    End Function

End Class
