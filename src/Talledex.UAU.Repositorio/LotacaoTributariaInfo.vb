' Carries the thirteen values of one record as a data object derived from Info and exposed to COM
' through an AutoDual class interface. Values arrive either through the full constructor, which
' sends each argument through its Overridable property setter, or one by one through the setters
' after the parameterless constructor. Five values sit in Nullable backing fields, so their
' getters throw until a value has been set; the other fields return their type's default instead.
' ColumnNames builds one column-names object per instance on first use and returns that same
' object afterwards.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so COM clients bind to
''' this list of properties and methods; adding, removing or reordering public members changes that
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LotacaoTributariaInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' Leaves every field at its default: Nothing for strings, zero for numbers and
        ' Date.MinValue for DtAlteracao_LotTrib. The five Nullable fields hold no value, and their
        ' getters throw InvalidOperationException until each one is set.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a setter overridden in
    ''' a derived class runs here, before that class's own constructor body. Info's parameterless
    ''' constructor runs implicitly first. Every Nullable setter wraps its argument, so an object
    ''' built this way has all five Nullable fields holding values.
    ''' </summary>
    Public Sub New(ByVal Num_LotTrib As Short, ByVal EmpObr_LotTrib As Short, ByVal CodObr_LotTrib As String, ByVal DataInicio_LotTrib As Date, ByVal DataTermino_LotTrib As Date, ByVal TipoLotacao_LotTrib As String, ByVal Fpas_LotTrib As Short, ByVal CodTercs_LotTrib As String, ByVal CodTercsSusp_LotTrib As String, ByVal Contratante_LotTrib As Integer, ByVal Proprietario_LotTrib As Integer, ByVal DtAlteracao_LotTrib As Date, ByVal UsrAlt_LotTrib As String)
        Me.Num_LotTrib = Num_LotTrib
        Me.EmpObr_LotTrib = EmpObr_LotTrib
        Me.CodObr_LotTrib = CodObr_LotTrib
        Me.DataInicio_LotTrib = DataInicio_LotTrib
        Me.DataTermino_LotTrib = DataTermino_LotTrib
        Me.TipoLotacao_LotTrib = TipoLotacao_LotTrib
        Me.Fpas_LotTrib = Fpas_LotTrib
        Me.CodTercs_LotTrib = CodTercs_LotTrib
        Me.CodTercsSusp_LotTrib = CodTercsSusp_LotTrib
        Me.Contratante_LotTrib = Contratante_LotTrib
        Me.Proprietario_LotTrib = Proprietario_LotTrib
        Me.DtAlteracao_LotTrib = DtAlteracao_LotTrib
        Me.UsrAlt_LotTrib = UsrAlt_LotTrib
    End Sub


    ' Public Properties

    Protected _Num_LotTrib As Short
    ''' <summary>
    ''' The backing fields are Protected, so a derived class can read or write the raw values. It
    ''' can also test HasValue on the Nullable ones without going through a getter that throws.
    ''' </summary>
    Public Overridable Property Num_LotTrib() As Short
        Get
            Return Me._Num_LotTrib
        End Get
        Set(ByVal value As Short)
            Me._Num_LotTrib = value
        End Set
    End Property

    Protected _EmpObr_LotTrib As Short
    Public Overridable Property EmpObr_LotTrib() As Short
        Get
            Return Me._EmpObr_LotTrib
        End Get
        Set(ByVal value As Short)
            Me._EmpObr_LotTrib = value
        End Set
    End Property

    Protected _CodObr_LotTrib As String
    Public Overridable Property CodObr_LotTrib() As String
        Get
            Return Me._CodObr_LotTrib
        End Get
        Set(ByVal value As String)
            Me._CodObr_LotTrib = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Nullable so that "never set" differs from any real date. The getter reads .Value
    ''' and throws InvalidOperationException before the first assignment. The setter always stores a
    ''' value, so once set, the field cannot become empty again through this property.
    ''' </summary>
    Protected _DataInicio_LotTrib As System.Nullable(Of Date)
    Public Overridable Property DataInicio_LotTrib() As Date
        Get
            Return Me._DataInicio_LotTrib.Value
        End Get
        Set(ByVal value As Date)
            Me._DataInicio_LotTrib = New System.Nullable(Of Date)(value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as DataInicio_LotTrib: reading it before any assignment throws.
    ''' </summary>
    Protected _DataTermino_LotTrib As System.Nullable(Of Date)
    Public Overridable Property DataTermino_LotTrib() As Date
        Get
            Return Me._DataTermino_LotTrib.Value
        End Get
        Set(ByVal value As Date)
            Me._DataTermino_LotTrib = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Protected _TipoLotacao_LotTrib As String
    Public Overridable Property TipoLotacao_LotTrib() As String
        Get
            Return Me._TipoLotacao_LotTrib
        End Get
        Set(ByVal value As String)
            Me._TipoLotacao_LotTrib = value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable Short exposed as a plain Short. After Fpas_LotTrib = 10 the field has HasValue
    ''' True and Value 10, and the getter returns 10; with no prior assignment the getter throws.
    ''' </summary>
    Protected _Fpas_LotTrib As System.Nullable(Of Short)
    Public Overridable Property Fpas_LotTrib() As Short
        Get
            Return Me._Fpas_LotTrib.Value
        End Get
        Set(ByVal value As Short)
            Me._Fpas_LotTrib = New System.Nullable(Of Short)(value)
        End Set
    End Property

    Protected _CodTercs_LotTrib As String
    Public Overridable Property CodTercs_LotTrib() As String
        Get
            Return Me._CodTercs_LotTrib
        End Get
        Set(ByVal value As String)
            Me._CodTercs_LotTrib = value
        End Set
    End Property

    Protected _CodTercsSusp_LotTrib As String
    Public Overridable Property CodTercsSusp_LotTrib() As String
        Get
            Return Me._CodTercsSusp_LotTrib
        End Get
        Set(ByVal value As String)
            Me._CodTercsSusp_LotTrib = value
        End Set
    End Property

    ''' <summary>
    ''' Contratante_LotTrib and Proprietario_LotTrib follow the same Nullable pattern with Integer.
    ''' </summary>
    Protected _Contratante_LotTrib As System.Nullable(Of Integer)
    Public Overridable Property Contratante_LotTrib() As Integer
        Get
            Return Me._Contratante_LotTrib.Value
        End Get
        Set(ByVal value As Integer)
            Me._Contratante_LotTrib = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    Protected _Proprietario_LotTrib As System.Nullable(Of Integer)
    Public Overridable Property Proprietario_LotTrib() As Integer
        Get
            Return Me._Proprietario_LotTrib.Value
        End Get
        Set(ByVal value As Integer)
            Me._Proprietario_LotTrib = New System.Nullable(Of Integer)(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the two dates above, this is a plain Date, so an unset value reads back as
    ''' Date.MinValue instead of throwing.
    ''' </summary>
    Protected _DtAlteracao_LotTrib As Date
    Public Overridable Property DtAlteracao_LotTrib() As Date
        Get
            Return Me._DtAlteracao_LotTrib
        End Get
        Set(ByVal value As Date)
            Me._DtAlteracao_LotTrib = value
        End Set
    End Property

    Protected _UsrAlt_LotTrib As String
    Public Overridable Property UsrAlt_LotTrib() As String
        Get
            Return Me._UsrAlt_LotTrib
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_LotTrib = value
        End Set
    End Property


    ''' <summary>
    ''' Cached per instance; it starts as Nothing and is filled on the first ColumnNames call.
    ''' </summary>
    Private _LotacaoTributaria As _LotacaoTributaria.LotacaoTributariaColumnNames
    Public Function ColumnNames() As _LotacaoTributaria.LotacaoTributariaColumnNames
        ' Creates the column-names object only on the first call; two calls on the same instance
        ' return the same reference.
        If _LotacaoTributaria Is Nothing Then
            _LotacaoTributaria = New _LotacaoTributaria.LotacaoTributariaColumnNames
        End If

        Return _LotacaoTributaria
    End Function

End Class
