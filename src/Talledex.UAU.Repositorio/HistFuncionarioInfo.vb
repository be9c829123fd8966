' Holds forty-seven values of one HistFuncionario record in private fields, each exposed as an
' Overridable get/set property with no validation or computed values. Eleven of the fields are
' nullable, but their properties expose plain types and unwrap with .Value, so reading one that
' was never assigned throws InvalidOperationException. The remaining fields fall back to type
' defaults: Nothing for strings, 0 for the Int32 numbers and Date.MinValue for DataAlt_HistFunc.
' The full constructor takes every value as non-nullable and passes each through its property, so
' an instance it builds has all eleven nullable fields set, while one from New() has none until
' their setters run. ColumnNames returns one cached HistFuncionarioColumnNames per instance.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System

''' <summary>
''' COM builds a dual interface from the public members, so adding, removing or reordering any of
''' these properties changes what early-bound COM clients were compiled against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistFuncionarioInfo
    Inherits DAL.Info

#Region "Variables"

    ''' <summary>
    ''' NumCapRH_HistFunc and Num_HistFunc are plain Int32, so when never set they read as 0 instead
    ''' of failing.
    ''' </summary>
    Private _NumCapRH_HistFunc As Int32
    Private _Num_HistFunc As Int32
    ''' <summary>
    ''' Nothing in a nullable field means no value has been assigned. The matching property has a
    ''' non-nullable type, so a caller cannot test for that state through the property; the read
    ''' simply throws.
    ''' </summary>
    Private _Data_HistFunc As Date?
    Private _Empresa_HistFunc As Int16?
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, and stay that way until assigned.
    ''' String handling downstream has to allow for Nothing.
    ''' </summary>
    Private _Obra_HistFunc As String
    Private _DataAdmissao_HistFunc As Date?
    Private _DataDemissao_HistFunc As Date?
    Private _PisPasep_HistFunc As String
    Private _CPF_HistFunc As String
    Private _Nome_HistFunc As String
    Private _Matricula_HistFunc As String
    Private _Cargo_HistFunc As String
    Private _DataCargo_HistFunc As Date?
    Private _Funcao_HistFunc As String
    Private _DataNascimento_HistFunc As Date?
    Private _Situacao_HistFunc As String
    Private _DataSituacao_HistFunc As Date?
    Private _Departamento_HistFunc As String
    Private _MotivoDemissao_HistFunc As String
    Private _TipoVinculo_HistFunc As String
    ''' <summary>
    ''' Double is binary floating point, so an amount such as 1234.56 is stored as the nearest
    ''' binary fraction. Totals built from it can differ from exact decimal sums in the last digits.
    ''' </summary>
    Private _Salario_HistFunc As Double?
    Private _DataSalario_HistFunc As Date?
    ''' <summary>
    ''' Sexo_HistFunc is a nullable Byte. Its setter accepts any value from 0 to 255 and checks
    ''' nothing about which codes are meaningful.
    ''' </summary>
    Private _Sexo_HistFunc As Byte?
    Private _NomeMae_HistFunc As String
    Private _RegistroDoc_HistFunc As String
    Private _OrgaoEmissorDoc_HistFunc As String
    Private _NacaoDoc_HistFunc As String
    Private _UFDoc_HistFunc As String
    Private _DataDoc_HistFunc As Date?
    Private _Email_HistFunc As String
    Private _NumBanco_HistFunc As String
    Private _Agencia_HistFunc As String
    Private _Conta_HistFunc As String
    Private _DigitoConta_HistFunc As String
    Private _Endereco_HistFunc As String
    Private _NumEnd_HistFunc As String
    Private _ComplementoEnd_HistFunc As String
    Private _SetorEnd_HistFunc As String
    Private _CidadeEnd_HistFunc As String
    Private _NacaoEnd_HistFunc As String
    Private _UFEnd_HistFunc As String
    Private _CepEnd_HistFunc As String
    Private _FoneResidencial_HistFunc As String
    Private _FoneCelular_HistFunc As String
    Private _EstadoCivil_HistFunc As String
    ''' <summary>
    ''' Unlike the other dates, DataAlt_HistFunc is not nullable, so reading it never throws. It
    ''' shows Date.MinValue until it is set.
    ''' </summary>
    Private _DataAlt_HistFunc As Date
    Private _UsrAlt_HistFunc As String

#End Region


    ''' <summary>
    ''' Leaves all eleven nullable fields as Nothing. Each one must be set before its getter is
    ''' read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes forty-seven positional parameters, many of them adjacent Strings, so swapping two such
    ''' arguments still compiles. Named arguments such as Nome_HistFunc:= keep a call aligned with
    ''' this order.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_HistFunc As Int32, ByVal Num_HistFunc As Int32, ByVal Data_HistFunc As Date, ByVal Empresa_HistFunc As Int16, ByVal Obra_HistFunc As String, ByVal DataAdmissao_HistFunc As Date, ByVal DataDemissao_HistFunc As Date, ByVal PisPasep_HistFunc As String, ByVal CPF_HistFunc As String, ByVal Nome_HistFunc As String, ByVal Matricula_HistFunc As String, ByVal Cargo_HistFunc As String, ByVal DataCargo_HistFunc As Date, ByVal Funcao_HistFunc As String, ByVal DataNascimento_HistFunc As Date, ByVal Situacao_HistFunc As String, ByVal DataSituacao_HistFunc As Date, ByVal Departamento_HistFunc As String, ByVal MotivoDemissao_HistFunc As String, ByVal TipoVinculo_HistFunc As String, ByVal Salario_HistFunc As Double, ByVal DataSalario_HistFunc As Date, ByVal Sexo_HistFunc As Byte, ByVal NomeMae_HistFunc As String, ByVal RegistroDoc_HistFunc As String, ByVal OrgaoEmissorDoc_HistFunc As String, ByVal NacaoDoc_HistFunc As String, ByVal UFDoc_HistFunc As String, ByVal DataDoc_HistFunc As Date, ByVal Email_HistFunc As String, ByVal NumBanco_HistFunc As String, ByVal Agencia_HistFunc As String, ByVal Conta_HistFunc As String, ByVal DigitoConta_HistFunc As String, ByVal Endereco_HistFunc As String, ByVal NumEnd_HistFunc As String, ByVal ComplementoEnd_HistFunc As String, ByVal SetorEnd_HistFunc As String, ByVal CidadeEnd_HistFunc As String, ByVal NacaoEnd_HistFunc As String, ByVal UFEnd_HistFunc As String, ByVal CepEnd_HistFunc As String, ByVal FoneResidencial_HistFunc As String, ByVal FoneCelular_HistFunc As String, ByVal EstadoCivil_HistFunc As String, ByVal DataAlt_HistFunc As Date, ByVal UsrAlt_HistFunc As String)
        ' Every assignment goes through the Overridable property, so a subclass setter override
        ' runs during construction, before the subclass constructor's own body.
        Me.NumCapRH_HistFunc = NumCapRH_HistFunc
        Me.Num_HistFunc = Num_HistFunc
        ' Storing a Date into the Date? field is a widening conversion. From here on Data_HistFunc
        ' holds a value and its getter no longer throws.
        Me.Data_HistFunc = Data_HistFunc
        Me.Empresa_HistFunc = Empresa_HistFunc
        Me.Obra_HistFunc = Obra_HistFunc
        Me.DataAdmissao_HistFunc = DataAdmissao_HistFunc
        Me.DataDemissao_HistFunc = DataDemissao_HistFunc
        Me.PisPasep_HistFunc = PisPasep_HistFunc
        Me.CPF_HistFunc = CPF_HistFunc
        Me.Nome_HistFunc = Nome_HistFunc
        Me.Matricula_HistFunc = Matricula_HistFunc
        Me.Cargo_HistFunc = Cargo_HistFunc
        Me.DataCargo_HistFunc = DataCargo_HistFunc
        Me.Funcao_HistFunc = Funcao_HistFunc
        Me.DataNascimento_HistFunc = DataNascimento_HistFunc
        Me.Situacao_HistFunc = Situacao_HistFunc
        Me.DataSituacao_HistFunc = DataSituacao_HistFunc
        Me.Departamento_HistFunc = Departamento_HistFunc
        Me.MotivoDemissao_HistFunc = MotivoDemissao_HistFunc
        Me.TipoVinculo_HistFunc = TipoVinculo_HistFunc
        ' Salario arrives as a non-nullable Double, so a caller with no figure who passes 0 ends
        ' up with a stored 0. That is a real value, not an empty field.
        Me.Salario_HistFunc = Salario_HistFunc
        Me.DataSalario_HistFunc = DataSalario_HistFunc
        Me.Sexo_HistFunc = Sexo_HistFunc
        Me.NomeMae_HistFunc = NomeMae_HistFunc
        Me.RegistroDoc_HistFunc = RegistroDoc_HistFunc
        Me.OrgaoEmissorDoc_HistFunc = OrgaoEmissorDoc_HistFunc
        Me.NacaoDoc_HistFunc = NacaoDoc_HistFunc
        Me.UFDoc_HistFunc = UFDoc_HistFunc
        Me.DataDoc_HistFunc = DataDoc_HistFunc
        Me.Email_HistFunc = Email_HistFunc
        Me.NumBanco_HistFunc = NumBanco_HistFunc
        Me.Agencia_HistFunc = Agencia_HistFunc
        Me.Conta_HistFunc = Conta_HistFunc
        Me.DigitoConta_HistFunc = DigitoConta_HistFunc
        Me.Endereco_HistFunc = Endereco_HistFunc
        Me.NumEnd_HistFunc = NumEnd_HistFunc
        Me.ComplementoEnd_HistFunc = ComplementoEnd_HistFunc
        Me.SetorEnd_HistFunc = SetorEnd_HistFunc
        Me.CidadeEnd_HistFunc = CidadeEnd_HistFunc
        Me.NacaoEnd_HistFunc = NacaoEnd_HistFunc
        Me.UFEnd_HistFunc = UFEnd_HistFunc
        Me.CepEnd_HistFunc = CepEnd_HistFunc
        Me.FoneResidencial_HistFunc = FoneResidencial_HistFunc
        Me.FoneCelular_HistFunc = FoneCelular_HistFunc
        Me.EstadoCivil_HistFunc = EstadoCivil_HistFunc
        Me.DataAlt_HistFunc = DataAlt_HistFunc
        Me.UsrAlt_HistFunc = UsrAlt_HistFunc
    End Sub

#Region "Propriedades"

    Public Overridable Property NumCapRH_HistFunc() As Int32
        Get
            Return _NumCapRH_HistFunc
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Num_HistFunc() As Int32
        Get
            Return _Num_HistFunc
        End Get
        Set(ByVal Value As Int32)
            _Num_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Data_HistFunc() As Date
        Get
            ' For example, New() followed directly by reading Data_HistFunc throws
            ' InvalidOperationException. New(), then Data_HistFunc = d, then a read returns d.
            Return _Data_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            ' Every write stores a value, so once set, the field cannot return to Nothing through
            ' this property.
            _Data_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Empresa_HistFunc() As Int16
        Get
            ' An Empresa set to 0 reads back as 0, but an Empresa never set throws rather than
            ' returning 0.
            Return _Empresa_HistFunc.Value
        End Get
        Set(ByVal Value As Int16)
            _Empresa_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Obra_HistFunc() As String
        Get
            Return _Obra_HistFunc
        End Get
        Set(ByVal Value As String)
            _Obra_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataAdmissao_HistFunc() As Date
        Get
            ' Unwraps with .Value like the other nullable dates, so it throws while
            ' DataAdmissao_HistFunc has never been assigned.
            Return _DataAdmissao_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataAdmissao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataDemissao_HistFunc() As Date
        Get
            ' The type offers no way to ask whether DataDemissao_HistFunc is empty. Code that may
            ' meet an unset value has to avoid this read or handle the exception.
            Return _DataDemissao_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataDemissao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property PisPasep_HistFunc() As String
        Get
            Return _PisPasep_HistFunc
        End Get
        Set(ByVal Value As String)
            _PisPasep_HistFunc = Value
        End Set
    End Property

    Public Overridable Property CPF_HistFunc() As String
        Get
            Return _CPF_HistFunc
        End Get
        Set(ByVal Value As String)
            _CPF_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Nome_HistFunc() As String
        Get
            Return _Nome_HistFunc
        End Get
        Set(ByVal Value As String)
            _Nome_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Matricula_HistFunc() As String
        Get
            Return _Matricula_HistFunc
        End Get
        Set(ByVal Value As String)
            _Matricula_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Cargo_HistFunc() As String
        Get
            Return _Cargo_HistFunc
        End Get
        Set(ByVal Value As String)
            _Cargo_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataCargo_HistFunc() As Date
        Get
            ' DataCargo_HistFunc throws on read until assigned, whether through the full
            ' constructor or this setter.
            Return _DataCargo_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataCargo_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Funcao_HistFunc() As String
        Get
            Return _Funcao_HistFunc
        End Get
        Set(ByVal Value As String)
            _Funcao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataNascimento_HistFunc() As Date
        Get
            ' DataNascimento_HistFunc follows the same rule: after New() alone, this read throws.
            Return _DataNascimento_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataNascimento_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Situacao_HistFunc() As String
        Get
            Return _Situacao_HistFunc
        End Get
        Set(ByVal Value As String)
            _Situacao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataSituacao_HistFunc() As Date
        Get
            ' DataSituacao_HistFunc is set independently of Situacao_HistFunc. A situation string
            ' may be present while this date is still unset and throws on read.
            Return _DataSituacao_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataSituacao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Departamento_HistFunc() As String
        Get
            Return _Departamento_HistFunc
        End Get
        Set(ByVal Value As String)
            _Departamento_HistFunc = Value
        End Set
    End Property

    Public Overridable Property MotivoDemissao_HistFunc() As String
        Get
            Return _MotivoDemissao_HistFunc
        End Get
        Set(ByVal Value As String)
            _MotivoDemissao_HistFunc = Value
        End Set
    End Property

    Public Overridable Property TipoVinculo_HistFunc() As String
        Get
            Return _TipoVinculo_HistFunc
        End Get
        Set(ByVal Value As String)
            _TipoVinculo_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Salario_HistFunc() As Double
        Get
            ' Throws while no salary has been stored. Once set, it returns the Double exactly as
            ' written, with no rounding here.
            Return _Salario_HistFunc.Value
        End Get
        Set(ByVal Value As Double)
            _Salario_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataSalario_HistFunc() As Date
        Get
            ' DataSalario_HistFunc has its own nullable field, separate from Salario_HistFunc.
            ' Setting one does not make the other readable.
            Return _DataSalario_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataSalario_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Sexo_HistFunc() As Byte
        Get
            ' Returns the stored Byte, or throws if Sexo_HistFunc was never set.
            Return _Sexo_HistFunc.Value
        End Get
        Set(ByVal Value As Byte)
            _Sexo_HistFunc = Value
        End Set
    End Property

    Public Overridable Property NomeMae_HistFunc() As String
        Get
            Return _NomeMae_HistFunc
        End Get
        Set(ByVal Value As String)
            _NomeMae_HistFunc = Value
        End Set
    End Property

    Public Overridable Property RegistroDoc_HistFunc() As String
        Get
            Return _RegistroDoc_HistFunc
        End Get
        Set(ByVal Value As String)
            _RegistroDoc_HistFunc = Value
        End Set
    End Property

    Public Overridable Property OrgaoEmissorDoc_HistFunc() As String
        Get
            Return _OrgaoEmissorDoc_HistFunc
        End Get
        Set(ByVal Value As String)
            _OrgaoEmissorDoc_HistFunc = Value
        End Set
    End Property

    Public Overridable Property NacaoDoc_HistFunc() As String
        Get
            Return _NacaoDoc_HistFunc
        End Get
        Set(ByVal Value As String)
            _NacaoDoc_HistFunc = Value
        End Set
    End Property

    Public Overridable Property UFDoc_HistFunc() As String
        Get
            Return _UFDoc_HistFunc
        End Get
        Set(ByVal Value As String)
            _UFDoc_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataDoc_HistFunc() As Date
        Get
            ' DataDoc_HistFunc is the last of the eleven nullable unwraps, with the same
            ' InvalidOperationException when unset.
            Return _DataDoc_HistFunc.Value
        End Get
        Set(ByVal Value As Date)
            _DataDoc_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Email_HistFunc() As String
        Get
            Return _Email_HistFunc
        End Get
        Set(ByVal Value As String)
            _Email_HistFunc = Value
        End Set
    End Property

    Public Overridable Property NumBanco_HistFunc() As String
        Get
            Return _NumBanco_HistFunc
        End Get
        Set(ByVal Value As String)
            _NumBanco_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Agencia_HistFunc() As String
        Get
            Return _Agencia_HistFunc
        End Get
        Set(ByVal Value As String)
            _Agencia_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Conta_HistFunc() As String
        Get
            Return _Conta_HistFunc
        End Get
        Set(ByVal Value As String)
            _Conta_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DigitoConta_HistFunc() As String
        Get
            Return _DigitoConta_HistFunc
        End Get
        Set(ByVal Value As String)
            _DigitoConta_HistFunc = Value
        End Set
    End Property

    Public Overridable Property Endereco_HistFunc() As String
        Get
            Return _Endereco_HistFunc
        End Get
        Set(ByVal Value As String)
            _Endereco_HistFunc = Value
        End Set
    End Property

    Public Overridable Property NumEnd_HistFunc() As String
        Get
            Return _NumEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _NumEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property ComplementoEnd_HistFunc() As String
        Get
            Return _ComplementoEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _ComplementoEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property SetorEnd_HistFunc() As String
        Get
            Return _SetorEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _SetorEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property CidadeEnd_HistFunc() As String
        Get
            Return _CidadeEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _CidadeEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property NacaoEnd_HistFunc() As String
        Get
            Return _NacaoEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _NacaoEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property UFEnd_HistFunc() As String
        Get
            Return _UFEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _UFEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property CepEnd_HistFunc() As String
        Get
            Return _CepEnd_HistFunc
        End Get
        Set(ByVal Value As String)
            _CepEnd_HistFunc = Value
        End Set
    End Property

    Public Overridable Property FoneResidencial_HistFunc() As String
        Get
            Return _FoneResidencial_HistFunc
        End Get
        Set(ByVal Value As String)
            _FoneResidencial_HistFunc = Value
        End Set
    End Property

    Public Overridable Property FoneCelular_HistFunc() As String
        Get
            Return _FoneCelular_HistFunc
        End Get
        Set(ByVal Value As String)
            _FoneCelular_HistFunc = Value
        End Set
    End Property

    Public Overridable Property EstadoCivil_HistFunc() As String
        Get
            Return _EstadoCivil_HistFunc
        End Get
        Set(ByVal Value As String)
            _EstadoCivil_HistFunc = Value
        End Set
    End Property

    Public Overridable Property DataAlt_HistFunc() As Date
        Get
            ' A plain Date field, so the value is returned directly. An unset field yields
            ' Date.MinValue, not an exception.
            Return _DataAlt_HistFunc
        End Get
        Set(ByVal Value As Date)
            _DataAlt_HistFunc = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_HistFunc() As String
        Get
            Return _UsrAlt_HistFunc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_HistFunc = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shadows hides any inherited ColumnNames. Through a DAL.Info-typed reference, the inherited
    ''' member is called instead of this one.
    ''' </summary>
    Shadows Function ColumnNames() As _HistFuncionario.HistFuncionarioColumnNames
        ' A Static local in an instance method lives per object. The first call on each instance
        ' creates the HistFuncionarioColumnNames, and later calls return that same object.
        Static columnNamesCache As _HistFuncionario.HistFuncionarioColumnNames
        If columnNamesCache Is Nothing Then
            columnNamesCache = New _HistFuncionario.HistFuncionarioColumnNames()
        End If
        Return columnNamesCache
    End Function


End Class
