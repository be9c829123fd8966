' Holds the ten values of one record as properties of an Info-derived object exposed to COM. It is
' filled through setters after the empty constructor, or through the full constructor, which calls
' each setter in turn. Every backing field is a plain value type or string; none here is nullable.
' ColumnNames lazily makes one AcrescDescProcIntegracaoColumnNames per instance and reuses it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcrescDescProcIntegracao

''' <summary>
''' AutoDual generates a dual COM interface from the public members, so changing them changes the
''' layout that early-bound COM callers rely on.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcrescDescProcIntegracaoInfo
    Inherits Info

    ''' <summary>
    ''' Leaves numeric fields at zero and string fields at Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument passes through its Overridable property, so a subclass override runs while the
    ''' object is built. Empresa_acd and NumParc_acd are Short, so callers must fit them into -32768
    ''' to 32767.
    ''' </summary>
    Public Sub New(Empresa_acd As Short,
                   Obra_acd As String,
                   NumProc_acd As Integer,
                   NumParc_acd As Short,
                   Numero_acd As Integer,
                   Tipo_acd As Integer,
                   Descricao_acd As String,
                   Valor_acd As Double,
                   Cap_acd As String,
                   HistLanc_acd As String)
        Me.Empresa_acd = Empresa_acd
        Me.Obra_acd = Obra_acd
        Me.NumProc_acd = NumProc_acd
        Me.NumParc_acd = NumParc_acd
        Me.Numero_acd = Numero_acd
        Me.Tipo_acd = Tipo_acd
        Me.Descricao_acd = Descricao_acd
        Me.Valor_acd = Valor_acd
        Me.Cap_acd = Cap_acd
        Me.HistLanc_acd = HistLanc_acd
    End Sub

    Private _Empresa_acd As Short
    Public Overridable Property Empresa_acd As Short
        Get
            Return Me._Empresa_acd
        End Get
        Set(ByVal value As Short)
            Me._Empresa_acd = value
        End Set
    End Property

    Private _Obra_acd As String
    Public Overridable Property Obra_acd As String
        Get
            Return Me._Obra_acd
        End Get
        Set(ByVal value As String)
            Me._Obra_acd = value
        End Set
    End Property

    Private _NumProc_acd As Integer
    Public Overridable Property NumProc_acd As Integer
        Get
            Return Me._NumProc_acd
        End Get
        Set(ByVal value As Integer)
            Me._NumProc_acd = value
        End Set
    End Property

    Private _NumParc_acd As Short
    Public Overridable Property NumParc_acd As Short
        Get
            Return Me._NumParc_acd
        End Get
        Set(ByVal value As Short)
            Me._NumParc_acd = value
        End Set
    End Property

    Private _Numero_acd As Integer
    Public Overridable Property Numero_acd As Integer
        Get
            Return Me._Numero_acd
        End Get
        Set(ByVal value As Integer)
            Me._Numero_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo_acd is an Integer here but a Byte in AcrescDesc_ProcInfo, so copying a value above 255,
    ''' such as 300, from this object into that one overflows.
    ''' </summary>
    Private _Tipo_acd As Integer
    Public Overridable Property Tipo_acd As Integer
        Get
            Return Me._Tipo_acd
        End Get
        Set(ByVal value As Integer)
            Me._Tipo_acd = value
        End Set
    End Property

    Private _Descricao_acd As String
    Public Overridable Property Descricao_acd As String
        Get
            Return Me._Descricao_acd
        End Get
        Set(ByVal value As String)
            Me._Descricao_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double, so amounts are binary floating point; for example, 0.1 + 0.2 reads back
    ''' as 0.30000000000000004.
    ''' </summary>
    Private _Valor_acd As Double
    Public Overridable Property Valor_acd As Double
        Get
            Return Me._Valor_acd
        End Get
        Set(ByVal value As Double)
            Me._Valor_acd = value
        End Set
    End Property

    Private _Cap_acd As String
    Public Overridable Property Cap_acd As String
        Get
            Return Me._Cap_acd
        End Get
        Set(ByVal value As String)
            Me._Cap_acd = value
        End Set
    End Property

    Private _HistLanc_acd As String
    Public Overridable Property HistLanc_acd As String
        Get
            Return Me._HistLanc_acd
        End Get
        Set(ByVal value As String)
            Me._HistLanc_acd = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object on the first call and caches it for this instance.
    ''' </summary>
    Public Function ColumnNames() As AcrescDescProcIntegracaoColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcrescDescProcIntegracaoColumnNames()
        End If
        Return m_ColumnNames
    End Function
    Dim m_ColumnNames As AcrescDescProcIntegracaoColumnNames

End Class
