' Holds the eleven values of one record as properties of an Info-derived object exposed to COM. A
' caller fills it through the parameterless constructor and individual setters, or through the
' full constructor, which routes every argument through its property. NumProcFilho_Acd and
' NumParcFilho_Acd keep nullable fields behind non-nullable Int32 properties; the rest are plain.
' ColumnNames lazily creates one AcresDescMedicaoColumnNames per instance and keeps returning it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcresDescMedicao

''' <summary>
''' With AutoDual, COM clients get a generated dual interface whose layout follows the public
''' members, so changing them changes what early-bound COM code sees.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcresDescMedicaoInfo
    Inherits Info


    ''' <summary>
    ''' Fields keep their defaults: zero for numeric values and no value in the two nullable fields.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The constructor assigns through Overridable properties, so overrides in a subclass run
    ''' during construction. The argument types must match exactly, for example Short for
    ''' Empresa_Acd and NumParc_Acd.
    ''' </summary>
    Public Sub New(Empresa_Acd As Short,
                   Contrato_Acd As Integer,
                   CodMed_Acd As Integer,
                   NumProc_Acd As Integer,
                   NumParc_Acd As Short,
                   Num_Acd As Integer,
                   Tipo_Acd As Byte,
                   Modo_Acd As Byte,
                   Valor_Acd As Double,
                   NumProcFilho_Acd As Integer,
                   NumParcFilho_Acd As Integer)
        Me.Empresa_Acd = Empresa_Acd
        Me.Contrato_Acd = Contrato_Acd
        Me.CodMed_Acd = CodMed_Acd
        Me.NumProc_Acd = NumProc_Acd
        Me.NumParc_Acd = NumParc_Acd
        Me.Num_Acd = Num_Acd
        Me.Tipo_Acd = Tipo_Acd
        Me.Modo_Acd = Modo_Acd
        Me.Valor_Acd = Valor_Acd
        Me.NumProcFilho_Acd = NumProcFilho_Acd
        Me.NumParcFilho_Acd = NumParcFilho_Acd
    End Sub

    Private _Empresa_Acd As System.Int16
    Public Overridable Property Empresa_Acd As System.Int16
        Get
            Return Me._Empresa_Acd
        End Get
        Set(ByVal value As System.Int16)
            Me._Empresa_Acd = value
        End Set
    End Property

    Private _Contrato_Acd As System.Int32
    Public Overridable Property Contrato_Acd As System.Int32
        Get
            Return Me._Contrato_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._Contrato_Acd = value
        End Set
    End Property

    Private _CodMed_Acd As System.Int32
    Public Overridable Property CodMed_Acd As System.Int32
        Get
            Return Me._CodMed_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._CodMed_Acd = value
        End Set
    End Property

    Private _NumProc_Acd As System.Int32
    Public Overridable Property NumProc_Acd As System.Int32
        Get
            Return Me._NumProc_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._NumProc_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' NumParc_Acd is Int16 while NumParcFilho_Acd below is Int32, so a value such as 40000 fits
    ''' the latter but overflows when converted into this one.
    ''' </summary>
    Private _NumParc_Acd As System.Int16
    Public Overridable Property NumParc_Acd As System.Int16
        Get
            Return Me._NumParc_Acd
        End Get
        Set(ByVal value As System.Int16)
            Me._NumParc_Acd = value
        End Set
    End Property

    Private _Num_Acd As System.Int32
    Public Overridable Property Num_Acd As System.Int32
        Get
            Return Me._Num_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._Num_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo_Acd and Modo_Acd are Bytes, so each holds only 0 to 255; converting 256 into either
    ''' overflows.
    ''' </summary>
    Private _Tipo_Acd As System.Byte
    Public Overridable Property Tipo_Acd As System.Byte
        Get
            Return Me._Tipo_Acd
        End Get
        Set(ByVal value As System.Byte)
            Me._Tipo_Acd = value
        End Set
    End Property

    Private _Modo_Acd As System.Byte
    Public Overridable Property Modo_Acd As System.Byte
        Get
            Return Me._Modo_Acd
        End Get
        Set(ByVal value As System.Byte)
            Me._Modo_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a Double, so amounts are stored in binary floating point; for instance, 0.1 + 0.2
    ''' stored here reads back as 0.30000000000000004.
    ''' </summary>
    Private _Valor_Acd As System.Double
    Public Overridable Property Valor_Acd As System.Double
        Get
            Return Me._Valor_Acd
        End Get
        Set(ByVal value As System.Double)
            Me._Valor_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable field under a non-nullable property. Any set stores a value, so it is
    ''' empty only when built empty and never set, and the getter's conversion to Int32 relies on a
    ''' value being present.
    ''' </summary>
    Private _NumProcFilho_Acd As System.Nullable(Of System.Int32)
    Public Overridable Property NumProcFilho_Acd As System.Int32
        Get
            Return Me._NumProcFilho_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._NumProcFilho_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same nullable pattern as NumProcFilho_Acd.
    ''' </summary>
    Private _NumParcFilho_Acd As System.Nullable(Of System.Int32)
    Public Overridable Property NumParcFilho_Acd As System.Int32
        Get
            Return Me._NumParcFilho_Acd
        End Get
        Set(ByVal value As System.Int32)
            Me._NumParcFilho_Acd = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object once per instance and returns the cached one thereafter.
    ''' </summary>
    Public Function ColumnNames() As AcresDescMedicaoColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcresDescMedicaoColumnNames()
        End If
        Return m_ColumnNames
    End Function
    Dim m_ColumnNames As AcresDescMedicaoColumnNames

End Class
