' Adds two nested helper types to the _HistFuncionario entity, which inherits SqlClientEntity.
' WhereClause hands out one WhereParameter per column through read-only properties. Each property
' caches its parameter in a private field and, on the first read, gets it from one shared
' TearOffWhereParameter. That TearOffWhereParameter is itself created on first use with this
' WhereClause passed to it, so the first column property read also creates the tear-off. MyFields
' is a private holder of Field references, one per column, whose properties simply store and
' return what they are given.
#Region "Namespaces"

Imports System
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Dal.SqlClient

#End Region

Partial Public MustInherit Class _HistFuncionario
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity passed in so this WhereClause is tied to one BusinessEntity. The
        ''' constructor does not build the TearOffWhereParameter or any column parameter; those are
        ''' made later, on first read, so creating a WhereClause that is never queried costs one
        ''' assignment.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.Dal.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Shared source of every column WhereParameter below. The column getters call this
        ''' property rather than reading _tearOff directly, so they all see the same
        ''' TearOffWhereParameter no matter which column is read first.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Lazy creation: on the first read _tearOff is Nothing and a new
                ' TearOffWhereParameter is built with Me. Every later read returns that same
                ' instance, because nothing in this class sets _tearOff back to Nothing.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Pattern used by every column property here: return the cached field if it is set,
        ''' otherwise ask TearOff for the parameter, store it and return it. Trace: first read finds
        ''' _NumCapRH_HistFunc_W Nothing, TearOff builds the tear-off, its NumCapRH_HistFunc value
        ''' is cached and returned; second read finds the field set and returns it without touching
        ''' TearOff. If TearOff returned Nothing, the field would stay Nothing and the next read
        ''' would ask again.
        ''' </summary>
        Public ReadOnly Property NumCapRH_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                ' The test is on the cached field, not on _tearOff, so once this column is cached
                ' its value is kept even if other columns are still unread.
                If _NumCapRH_HistFunc_W Is Nothing Then
                    _NumCapRH_HistFunc_W = TearOff.NumCapRH_HistFunc
                End If
                Return _NumCapRH_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-then-TearOff path as NumCapRH_HistFunc, using its own field _Num_HistFunc_W;
        ''' reading this column does not fill or change the cache of any other column.
        ''' </summary>
        Public ReadOnly Property Num_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Num_HistFunc_W Is Nothing Then
                    _Num_HistFunc_W = TearOff.Num_HistFunc
                End If
                Return _Num_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Data_HistFunc_W; repeated reads give the same WhereParameter object as long
        ''' as TearOff returned a non-Nothing value the first time.
        ''' </summary>
        Public ReadOnly Property Data_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Data_HistFunc_W Is Nothing Then
                    _Data_HistFunc_W = TearOff.Data_HistFunc
                End If
                Return _Data_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Lazily fetched from TearOff.Empresa_HistFunc and kept in _Empresa_HistFunc_W; the
        ''' tear-off is created here if this is the first column read on this WhereClause.
        ''' </summary>
        Public ReadOnly Property Empresa_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Empresa_HistFunc_W Is Nothing Then
                    _Empresa_HistFunc_W = TearOff.Empresa_HistFunc
                End If
                Return _Empresa_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same three steps: test _Obra_HistFunc_W, fill it from TearOff when empty,
        ''' return it.
        ''' </summary>
        Public ReadOnly Property Obra_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Obra_HistFunc_W Is Nothing Then
                    _Obra_HistFunc_W = TearOff.Obra_HistFunc
                End If
                Return _Obra_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The DataAdmissao_HistFunc parameter comes from the tear-off once and is then served from
        ''' _DataAdmissao_HistFunc_W on every later read.
        ''' </summary>
        Public ReadOnly Property DataAdmissao_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _DataAdmissao_HistFunc_W Is Nothing Then
                    _DataAdmissao_HistFunc_W = TearOff.DataAdmissao_HistFunc
                End If
                Return _DataAdmissao_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Each property reads its own matching member of TearOff; here the field is
        ''' _DataDemissao_HistFunc_W and the source is TearOff.DataDemissao_HistFunc. A mismatch
        ''' between field and source would cache the wrong column.
        ''' </summary>
        Public ReadOnly Property DataDemissao_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _DataDemissao_HistFunc_W Is Nothing Then
                    _DataDemissao_HistFunc_W = TearOff.DataDemissao_HistFunc
                End If
                Return _DataDemissao_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache for PisPasep_HistFunc; the object returned is whatever
        ''' TearOff.PisPasep_HistFunc produced, stored without copying.
        ''' </summary>
        Public ReadOnly Property PisPasep_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _PisPasep_HistFunc_W Is Nothing Then
                    _PisPasep_HistFunc_W = TearOff.PisPasep_HistFunc
                End If
                Return _PisPasep_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CPF_HistFunc is resolved through TearOff on first read and cached in _CPF_HistFunc_W
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Property CPF_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _CPF_HistFunc_W Is Nothing Then
                    _CPF_HistFunc_W = TearOff.CPF_HistFunc
                End If
                Return _CPF_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Nome_HistFunc_W; callers that read this property twice get the same
        ''' reference, so anything they set on the first result is visible through the second.
        ''' </summary>
        Public ReadOnly Property Nome_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Nome_HistFunc_W Is Nothing Then
                    _Nome_HistFunc_W = TearOff.Nome_HistFunc
                End If
                Return _Nome_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for Matricula_HistFunc, with _Matricula_HistFunc_W as the cache.
        ''' </summary>
        Public ReadOnly Property Matricula_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Matricula_HistFunc_W Is Nothing Then
                    _Matricula_HistFunc_W = TearOff.Matricula_HistFunc
                End If
                Return _Matricula_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read of Cargo_HistFunc pulls the parameter from TearOff; later reads skip
        ''' TearOff entirely.
        ''' </summary>
        Public ReadOnly Property Cargo_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Cargo_HistFunc_W Is Nothing Then
                    _Cargo_HistFunc_W = TearOff.Cargo_HistFunc
                End If
                Return _Cargo_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' DataCargo_HistFunc uses the same test-fill-return steps as the properties above, keyed
        ''' on _DataCargo_HistFunc_W.
        ''' </summary>
        Public ReadOnly Property DataCargo_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _DataCargo_HistFunc_W Is Nothing Then
                    _DataCargo_HistFunc_W = TearOff.DataCargo_HistFunc
                End If
                Return _DataCargo_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Last column property in this part of WhereClause; it follows the same lazy TearOff path,
        ''' with _Funcao_HistFunc_W as the cache.
        ''' </summary>
        Public ReadOnly Property Funcao_HistFunc() As Talledex.UAU.Dal.WhereParameter
            Get
                If _Funcao_HistFunc_W Is Nothing Then
                    _Funcao_HistFunc_W = TearOff.Funcao_HistFunc
                End If
                Return _Funcao_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the WhereParameter objects. Each starts as Nothing. The getters
        ''' above assign a field the first time its property is read, and that value is returned
        ''' from then on.
        ''' </summary>
        Private _NumCapRH_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Num_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Data_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Empresa_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Obra_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataAdmissao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataDemissao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _PisPasep_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _CPF_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Nome_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Matricula_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Cargo_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataCargo_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Funcao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        ''' <summary>
        ''' These fields use the same _W naming and start as Nothing like the ones above. Within
        ''' this part of the class, no getter here reads or assigns them.
        ''' </summary>
        Private _DataNascimento_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Situacao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataSituacao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Departamento_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _MotivoDemissao_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _TipoVinculo_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Salario_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataSalario_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Sexo_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _NomeMae_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _RegistroDoc_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _OrgaoEmissorDoc_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _NacaoDoc_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _UFDoc_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataDoc_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        ''' <summary>
        ''' Further per-column cache slots. Each is declared with an explicit Nothing initializer,
        ''' the same as the other caches.
        ''' </summary>
        Private _Email_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _NumBanco_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Agencia_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Conta_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DigitoConta_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _Endereco_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _NumEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _ComplementoEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _SetorEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _CidadeEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _NacaoEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _UFEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        ''' <summary>
        ''' Remaining cache slots, one per column name. They are declared in the same column order
        ''' used by MyFields below.
        ''' </summary>
        Private _CepEnd_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _FoneResidencial_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _FoneCelular_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _EstadoCivil_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _DataAlt_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing
        Private _UsrAlt_HistFunc_W As Talledex.UAU.Dal.WhereParameter = Nothing

        ''' <summary>
        ''' Entity given to the constructor. The constructor is the only place in this part of
        ''' WhereClause that assigns it.
        ''' </summary>
        Private _entity As Talledex.UAU.Dal.BusinessEntity
        ''' <summary>
        ''' Holds the single TearOffWhereParameter for this WhereClause. It stays Nothing until
        ''' TearOff is first read and keeps that instance afterwards.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

	End Class
#End Region	' Where Clause

#Region "Extra Fields Fields"
    ''' <summary>
    ''' Private nested holder with one Field slot per column. It has no logic: each property returns
    ''' exactly what its setter last stored, or the default of Field if nothing was assigned.
    ''' Because it is Private, only code inside _HistFuncionario can create or use it.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Plain read/write slot for the NumCapRH_HistFunc Field. The setter does no checks, so
        ''' assigning Nothing or reassigning simply replaces the stored reference.
        ''' </summary>
        Public Property NumCapRH_HistFunc() As Field
            Get
                Return _NumCapRH_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NumCapRH_HistFunc = Value
            End Set
        End Property
        ''' <summary>
        ''' Backing store for NumCapRH_HistFunc. Unlike the WhereClause caches, it is not filled
        ''' lazily; it holds whatever a caller set.
        ''' </summary>
        Private _NumCapRH_HistFunc As Field

        Public Property Num_HistFunc() As Field
            Get
                Return _Num_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Num_HistFunc = Value
            End Set
        End Property
        Private _Num_HistFunc As Field

        Public Property Data_HistFunc() As Field
            Get
                Return _Data_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Data_HistFunc = Value
            End Set
        End Property
        Private _Data_HistFunc As Field

        ''' <summary>
        ''' Same get/set pair as the others; Empresa_HistFunc stores its value in _Empresa_HistFunc.
        ''' </summary>
        Public Property Empresa_HistFunc() As Field
            Get
                Return _Empresa_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Empresa_HistFunc = Value
            End Set
        End Property
        Private _Empresa_HistFunc As Field

        Public Property Obra_HistFunc() As Field
            Get
                Return _Obra_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Obra_HistFunc = Value
            End Set
        End Property
        Private _Obra_HistFunc As Field

        Public Property DataAdmissao_HistFunc() As Field
            Get
                Return _DataAdmissao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataAdmissao_HistFunc = Value
            End Set
        End Property
        Private _DataAdmissao_HistFunc As Field

        Public Property DataDemissao_HistFunc() As Field
            Get
                Return _DataDemissao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataDemissao_HistFunc = Value
            End Set
        End Property
        Private _DataDemissao_HistFunc As Field

        ''' <summary>
        ''' No validation or conversion happens on set; the PisPasep_HistFunc Field is kept exactly
        ''' as given.
        ''' </summary>
        Public Property PisPasep_HistFunc() As Field
            Get
                Return _PisPasep_HistFunc
            End Get
            Set(ByVal Value As Field)
                _PisPasep_HistFunc = Value
            End Set
        End Property
        Private _PisPasep_HistFunc As Field

        Public Property CPF_HistFunc() As Field
            Get
                Return _CPF_HistFunc
            End Get
            Set(ByVal Value As Field)
                _CPF_HistFunc = Value
            End Set
        End Property
        Private _CPF_HistFunc As Field

        Public Property Nome_HistFunc() As Field
            Get
                Return _Nome_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Nome_HistFunc = Value
            End Set
        End Property
        Private _Nome_HistFunc As Field

        Public Property Matricula_HistFunc() As Field
            Get
                Return _Matricula_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Matricula_HistFunc = Value
            End Set
        End Property
        Private _Matricula_HistFunc As Field

        Public Property Cargo_HistFunc() As Field
            Get
                Return _Cargo_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Cargo_HistFunc = Value
            End Set
        End Property
        Private _Cargo_HistFunc As Field

        Public Property DataCargo_HistFunc() As Field
            Get
                Return _DataCargo_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataCargo_HistFunc = Value
            End Set
        End Property
        Private _DataCargo_HistFunc As Field

        ''' <summary>
        ''' Funcao_HistFunc is the last column that has both a MyFields slot and a WhereClause
        ''' property in this part of the class.
        ''' </summary>
        Public Property Funcao_HistFunc() As Field
            Get
                Return _Funcao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Funcao_HistFunc = Value
            End Set
        End Property
        Private _Funcao_HistFunc As Field

        ''' <summary>
        ''' From here on, MyFields keeps slots for the columns whose WhereClause caches are declared
        ''' above, such as DataNascimento_HistFunc, using the same plain get/set.
        ''' </summary>
        Public Property DataNascimento_HistFunc() As Field
            Get
                Return _DataNascimento_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataNascimento_HistFunc = Value
            End Set
        End Property
        Private _DataNascimento_HistFunc As Field

        Public Property Situacao_HistFunc() As Field
            Get
                Return _Situacao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Situacao_HistFunc = Value
            End Set
        End Property
        Private _Situacao_HistFunc As Field

        Public Property DataSituacao_HistFunc() As Field
            Get
                Return _DataSituacao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataSituacao_HistFunc = Value
            End Set
        End Property
        Private _DataSituacao_HistFunc As Field

        Public Property Departamento_HistFunc() As Field
            Get
                Return _Departamento_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Departamento_HistFunc = Value
            End Set
        End Property
        Private _Departamento_HistFunc As Field

        Public Property MotivoDemissao_HistFunc() As Field
            Get
                Return _MotivoDemissao_HistFunc
            End Get
            Set(ByVal Value As Field)
                _MotivoDemissao_HistFunc = Value
            End Set
        End Property
        Private _MotivoDemissao_HistFunc As Field

        Public Property TipoVinculo_HistFunc() As Field
            Get
                Return _TipoVinculo_HistFunc
            End Get
            Set(ByVal Value As Field)
                _TipoVinculo_HistFunc = Value
            End Set
        End Property
        Private _TipoVinculo_HistFunc As Field

        ''' <summary>
        ''' Salario_HistFunc slot; the property exposes its backing field directly, so reading it
        ''' returns the same reference that was set.
        ''' </summary>
        Public Property Salario_HistFunc() As Field
            Get
                Return _Salario_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Salario_HistFunc = Value
            End Set
        End Property
        Private _Salario_HistFunc As Field

        Public Property DataSalario_HistFunc() As Field
            Get
                Return _DataSalario_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataSalario_HistFunc = Value
            End Set
        End Property
        Private _DataSalario_HistFunc As Field

        Public Property Sexo_HistFunc() As Field
            Get
                Return _Sexo_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Sexo_HistFunc = Value
            End Set
        End Property
        Private _Sexo_HistFunc As Field

        Public Property NomeMae_HistFunc() As Field
            Get
                Return _NomeMae_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NomeMae_HistFunc = Value
            End Set
        End Property
        Private _NomeMae_HistFunc As Field

        ''' <summary>
        ''' Document-related slots start here. Each is an independent Field reference with its own
        ''' backing field and no shared state.
        ''' </summary>
        Public Property RegistroDoc_HistFunc() As Field
            Get
                Return _RegistroDoc_HistFunc
            End Get
            Set(ByVal Value As Field)
                _RegistroDoc_HistFunc = Value
            End Set
        End Property
        Private _RegistroDoc_HistFunc As Field

        Public Property OrgaoEmissorDoc_HistFunc() As Field
            Get
                Return _OrgaoEmissorDoc_HistFunc
            End Get
            Set(ByVal Value As Field)
                _OrgaoEmissorDoc_HistFunc = Value
            End Set
        End Property
        Private _OrgaoEmissorDoc_HistFunc As Field

        Public Property NacaoDoc_HistFunc() As Field
            Get
                Return _NacaoDoc_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NacaoDoc_HistFunc = Value
            End Set
        End Property
        Private _NacaoDoc_HistFunc As Field

        Public Property UFDoc_HistFunc() As Field
            Get
                Return _UFDoc_HistFunc
            End Get
            Set(ByVal Value As Field)
                _UFDoc_HistFunc = Value
            End Set
        End Property
        Private _UFDoc_HistFunc As Field

        Public Property DataDoc_HistFunc() As Field
            Get
                Return _DataDoc_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataDoc_HistFunc = Value
            End Set
        End Property
        Private _DataDoc_HistFunc As Field

        Public Property Email_HistFunc() As Field
            Get
                Return _Email_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Email_HistFunc = Value
            End Set
        End Property
        Private _Email_HistFunc As Field

        ''' <summary>
        ''' Bank-related slots are still just plain Field references; nothing links
        ''' NumBanco_HistFunc, Agencia_HistFunc, Conta_HistFunc and DigitoConta_HistFunc together in
        ''' this class.
        ''' </summary>
        Public Property NumBanco_HistFunc() As Field
            Get
                Return _NumBanco_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NumBanco_HistFunc = Value
            End Set
        End Property
        Private _NumBanco_HistFunc As Field

        Public Property Agencia_HistFunc() As Field
            Get
                Return _Agencia_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Agencia_HistFunc = Value
            End Set
        End Property
        Private _Agencia_HistFunc As Field

        Public Property Conta_HistFunc() As Field
            Get
                Return _Conta_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Conta_HistFunc = Value
            End Set
        End Property
        Private _Conta_HistFunc As Field

        Public Property DigitoConta_HistFunc() As Field
            Get
                Return _DigitoConta_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DigitoConta_HistFunc = Value
            End Set
        End Property
        Private _DigitoConta_HistFunc As Field

        ''' <summary>
        ''' Address-related slots begin here. Each slot is set and read on its own, with no ordering
        ''' between the setters.
        ''' </summary>
        Public Property Endereco_HistFunc() As Field
            Get
                Return _Endereco_HistFunc
            End Get
            Set(ByVal Value As Field)
                _Endereco_HistFunc = Value
            End Set
        End Property
        Private _Endereco_HistFunc As Field

        Public Property NumEnd_HistFunc() As Field
            Get
                Return _NumEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NumEnd_HistFunc = Value
            End Set
        End Property
        Private _NumEnd_HistFunc As Field

        Public Property ComplementoEnd_HistFunc() As Field
            Get
                Return _ComplementoEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _ComplementoEnd_HistFunc = Value
            End Set
        End Property
        Private _ComplementoEnd_HistFunc As Field

        Public Property SetorEnd_HistFunc() As Field
            Get
                Return _SetorEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _SetorEnd_HistFunc = Value
            End Set
        End Property
        Private _SetorEnd_HistFunc As Field

        Public Property CidadeEnd_HistFunc() As Field
            Get
                Return _CidadeEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _CidadeEnd_HistFunc = Value
            End Set
        End Property
        Private _CidadeEnd_HistFunc As Field

        Public Property NacaoEnd_HistFunc() As Field
            Get
                Return _NacaoEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _NacaoEnd_HistFunc = Value
            End Set
        End Property
        Private _NacaoEnd_HistFunc As Field

        Public Property UFEnd_HistFunc() As Field
            Get
                Return _UFEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _UFEnd_HistFunc = Value
            End Set
        End Property
        Private _UFEnd_HistFunc As Field

        Public Property CepEnd_HistFunc() As Field
            Get
                Return _CepEnd_HistFunc
            End Get
            Set(ByVal Value As Field)
                _CepEnd_HistFunc = Value
            End Set
        End Property
        Private _CepEnd_HistFunc As Field

        ''' <summary>
        ''' Phone slots use the same get/set pair; an unset slot returns the default of Field.
        ''' </summary>
        Public Property FoneResidencial_HistFunc() As Field
            Get
                Return _FoneResidencial_HistFunc
            End Get
            Set(ByVal Value As Field)
                _FoneResidencial_HistFunc = Value
            End Set
        End Property
        Private _FoneResidencial_HistFunc As Field

        Public Property FoneCelular_HistFunc() As Field
            Get
                Return _FoneCelular_HistFunc
            End Get
            Set(ByVal Value As Field)
                _FoneCelular_HistFunc = Value
            End Set
        End Property
        Private _FoneCelular_HistFunc As Field

        Public Property EstadoCivil_HistFunc() As Field
            Get
                Return _EstadoCivil_HistFunc
            End Get
            Set(ByVal Value As Field)
                _EstadoCivil_HistFunc = Value
            End Set
        End Property
        Private _EstadoCivil_HistFunc As Field

        ''' <summary>
        ''' DataAlt_HistFunc slot; like every other property in MyFields, the setter stores the
        ''' value without checking or transforming it.
        ''' </summary>
        Public Property DataAlt_HistFunc() As Field
            Get
                Return _DataAlt_HistFunc
            End Get
            Set(ByVal Value As Field)
                _DataAlt_HistFunc = Value
            End Set
        End Property
        Private _DataAlt_HistFunc As Field

        ''' <summary>
        ''' Last slot in MyFields. UsrAlt_HistFunc matches the last cache field declared in
        ''' WhereClause, keeping both lists in the same column order.
        ''' </summary>
        Public Property UsrAlt_HistFunc() As Field
            Get
                Return _UsrAlt_HistFunc
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_HistFunc = Value
            End Set
        End Property
        Private _UsrAlt_HistFunc As Field

    End Class

#End Region

End Class
