' Holds one row of the EmpResponsavel table in memory as fourteen protected fields, each exposed
' through a public Overridable property that reads or writes it with no checks. A row is filled
' either all at once by the fourteen-argument constructor, which passes every value through its
' property setter, or one property at a time after the empty constructor. ColumnNames returns a
' column-names object from the DAL namespace, built once per instance on first use. No field here
' is Nullable, so an unset row reads as 0, False, Nothing for strings or DateTime.MinValue for the
' date.
Imports System
Imports System.Data.Common

Imports Talledex.UAU.DAL

''' <summary>
''' Objetivo:
''' Essa classe é responsável pelo relacionamento com o Banco de Dados relativo a tabela DortaRa.dbo.EmpResponsavel
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpResponsavelInfo
    Inherits Info
    'campos da tabela EmpResponsavel

    'variaveis que armazenam as colunas da tabela 
    Protected _Empresa_epr As Int16
    ''' <summary>
    ''' Fields are Protected, so a derived class can read or write the raw values directly,
    ''' bypassing any overridden property.
    ''' </summary>
    Protected _CodPes_epr As Int32
    Protected _CodCargo_epr As String
    Protected _ImprimeAssinatura_epr As Boolean
    Protected _RespPrincipal_epr As Boolean
    Protected _UsrCad_epr As String
    ''' <summary>
    ''' DateTime is a value type, so a row built with the empty constructor holds DateTime.MinValue
    ''' here rather than a missing date.
    ''' </summary>
    Protected _DataCad_epr As DateTime
    Protected _CodQualifAssinante_epr As String
    Protected _ContadorResponsavel_epr As Boolean
    Protected _SignatarioSped_epr As Boolean
    Protected _RespContatoESocial_epr As Boolean
    Protected _RespInformacoesESocial_epr As Boolean
    Protected _EncarregadoLgpd_epr As Boolean
    Protected _RespRegistroRecebiveis_epr As Boolean
    'propriedades que permitem ler e gravar no obj
    Public Overridable Property Empresa_epr() As Int16
        Get
            ' Every property in this class follows one pattern: Overridable, no validation, and
            ' both accessors touch only their own field. Overriding a setter therefore also
            ' changes what the full constructor stores.
            Return _Empresa_epr
        End Get
        Set(ByVal Value As Int16)
            _Empresa_epr = Value
        End Set
    End Property

    Public Overridable Property CodPes_epr() As Int32
        Get
            Return _CodPes_epr
        End Get
        Set(ByVal Value As Int32)
            _CodPes_epr = Value
        End Set
    End Property

    Public Overridable Property CodCargo_epr() As String
        Get
            Return _CodCargo_epr
        End Get
        Set(ByVal Value As String)
            _CodCargo_epr = Value
        End Set
    End Property

    Public Overridable Property ImprimeAssinatura_epr() As Boolean
        Get
            Return _ImprimeAssinatura_epr
        End Get
        Set(ByVal Value As Boolean)
            _ImprimeAssinatura_epr = Value
        End Set
    End Property

    Public Overridable Property RespPrincipal_epr() As Boolean
        Get
            Return _RespPrincipal_epr
        End Get
        Set(ByVal Value As Boolean)
            _RespPrincipal_epr = Value
        End Set
    End Property

    Public Overridable Property UsrCad_epr() As String
        Get
            Return _UsrCad_epr
        End Get
        Set(ByVal Value As String)
            _UsrCad_epr = Value
        End Set
    End Property

    Public Overridable Property DataCad_epr() As DateTime
        Get
            Return _DataCad_epr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_epr = Value
        End Set
    End Property

    Public Overridable Property CodQualifAssinante_epr() As String
        Get
            Return _CodQualifAssinante_epr
        End Get
        Set(ByVal Value As String)
            _CodQualifAssinante_epr = Value
        End Set
    End Property

    Public Overridable Property ContadorResponsavel_epr() As Boolean
        Get
            Return _ContadorResponsavel_epr
        End Get
        Set(ByVal Value As Boolean)
            _ContadorResponsavel_epr = Value
        End Set
    End Property

    Public Overridable Property SignatarioSped_epr() As Boolean
        Get
            Return _SignatarioSped_epr
        End Get
        Set(ByVal Value As Boolean)
            _SignatarioSped_epr = Value
        End Set
    End Property

    Public Overridable Property RespContatoESocial_epr() As Boolean
        Get
            Return _RespContatoESocial_epr
        End Get
        Set(ByVal Value As Boolean)
            _RespContatoESocial_epr = Value
        End Set
    End Property

    Public Overridable Property RespInformacoesESocial_epr() As Boolean
        Get
            Return _RespInformacoesESocial_epr
        End Get
        Set(ByVal Value As Boolean)
            _RespInformacoesESocial_epr = Value
        End Set
    End Property

    Public Overridable Property EncarregadoLgpd_epr() As Boolean
        Get
            Return _EncarregadoLgpd_epr
        End Get
        Set(ByVal Value As Boolean)
            _EncarregadoLgpd_epr = Value
        End Set
    End Property

    Public Overridable Property RespRegistroRecebiveis_epr() As Boolean
        Get
            Return _RespRegistroRecebiveis_epr
        End Get
        Set(ByVal Value As Boolean)
            _RespRegistroRecebiveis_epr = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base Info member of the same name, so code that holds this object through
    ''' an Info reference reaches the base member instead of this one.
    ''' </summary>
    Public Shadows Function ColumnNames() As _EmpResponsavel.EmpResponsavelColumnNames
        ' A Static local in an instance method exists once per object, so each EmpResponsavelInfo
        ' keeps its own column-names object across calls.
        Static bo As _EmpResponsavel.EmpResponsavelColumnNames
        ' The object is created only on the first call, and later calls return that same object. A
        ' new EmpResponsavelInfo starts again with Nothing and builds its own.
        If bo Is Nothing Then bo = New _EmpResponsavel.EmpResponsavelColumnNames
        Return bo
    End Function

    ''' <summary>
    ''' The arguments follow the field order. Each one is assigned through its property rather than
    ''' its field, so an overriding setter in a derived class runs during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_epr As Int16, ByVal CodPes_epr As Int32, ByVal CodCargo_epr As String, ByVal ImprimeAssinatura_epr As Boolean, ByVal RespPrincipal_epr As Boolean, ByVal UsrCad_epr As String, ByVal DataCad_epr As DateTime, ByVal CodQualifAssinante_epr As String, ByVal ContadorResponsavel_epr As Boolean, ByVal SignatarioSped_epr As Boolean, ByVal RespContatoESocial_epr As Boolean, ByVal RespInformacoesESocial_epr As Boolean, ByVal EncarregadoLgpd_epr As Boolean, ByVal RespRegistroRecebiveis_epr As Boolean)
        Me.Empresa_epr = Empresa_epr
        Me.CodPes_epr = CodPes_epr
        Me.CodCargo_epr = CodCargo_epr
        Me.ImprimeAssinatura_epr = ImprimeAssinatura_epr
        Me.RespPrincipal_epr = RespPrincipal_epr
        Me.UsrCad_epr = UsrCad_epr
        Me.DataCad_epr = DataCad_epr
        Me.CodQualifAssinante_epr = CodQualifAssinante_epr
        Me.ContadorResponsavel_epr = ContadorResponsavel_epr
        Me.SignatarioSped_epr = SignatarioSped_epr
        Me.RespContatoESocial_epr = RespContatoESocial_epr
        Me.RespInformacoesESocial_epr = RespInformacoesESocial_epr
        Me.EncarregadoLgpd_epr = EncarregadoLgpd_epr
        Me.RespRegistroRecebiveis_epr = RespRegistroRecebiveis_epr

    End Sub

    ''' <summary>
    ''' Leaves every field at its type default (0, False, Nothing or DateTime.MinValue), for callers
    ''' that fill the row property by property.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
