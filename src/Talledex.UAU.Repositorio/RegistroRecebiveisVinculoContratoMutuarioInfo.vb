''' <summary>
''' Represents one record of eight values: a Long number, a registration date and user, a person
''' code, two external-reference strings and two payload strings. Each is stored in a Protected
''' field behind an Overridable property, with no checks. Values come in either by setting
''' properties after the empty constructor or through the eight-argument constructor, which routes
''' each one through its setter. ColumnNames returns a column-names object created once per
''' instance. AutoDual exposes these public members as a dual COM interface, so member order and
''' signatures form part of what early-bound COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisVinculoContratoMutuarioInfo
    Inherits Talledex.UAU.DAL.Info
#Region "Atributos"
    ''' <summary>
    ''' Only this key uses the suffix _rrvcm; every other member uses _rrmc. Both are used exactly
    ''' as declared.
    ''' </summary>
    Protected _Num_rrvcm As Long
    Protected _DataCad_rrmc As DateTime
    Protected _UserCad_rrmc As String
    ''' <summary>
    ''' An Integer, so a CodPes_rrmc that is never set reads 0. Nothing here distinguishes that from
    ''' a real zero code.
    ''' </summary>
    Protected _CodPes_rrmc As Integer
    Protected _RefExtEmpreendimento_rrmc As String
    Protected _RefExtContrato_rrmc As String
    Protected _PayloadBody_rrmc As String
    Protected _PayloadResponse_rrmc As String
#End Region

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Writes every argument through its property, so a derived class overriding any setter sees
    ''' that override invoked before its own constructor code runs.
    ''' </summary>
    Public Sub New(ByVal Num_rrvcm As Long, ByVal DataCad_rrmc As DateTime, ByVal UserCad_rrmc As String, ByVal CodPes_rrmc As Integer, ByVal RefExtEmpreendimento_rrmc As String, ByVal RefExtContrato_rrmc As String, ByVal PayloadBody_rrmc As String, ByVal PayloadResponse_rrmc As String)
        MyBase.New()
        Me.Num_rrvcm = Num_rrvcm
        Me.DataCad_rrmc = DataCad_rrmc
        Me.UserCad_rrmc = UserCad_rrmc
        Me.CodPes_rrmc = CodPes_rrmc
        Me.RefExtEmpreendimento_rrmc = RefExtEmpreendimento_rrmc
        Me.RefExtContrato_rrmc = RefExtContrato_rrmc
        Me.PayloadBody_rrmc = PayloadBody_rrmc
        Me.PayloadResponse_rrmc = PayloadResponse_rrmc
    End Sub

#End Region

#Region "Propriedades"
    Public Overridable Property Num_rrvcm() As Long
        Get
            Return Me._Num_rrvcm
        End Get
        Set(ByVal Value As Long)
            Me._Num_rrvcm = Value
        End Set
    End Property

    Public Overridable Property DataCad_rrmc() As DateTime
        Get
            Return Me._DataCad_rrmc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rrmc = Value
        End Set
    End Property

    Public Overridable Property UserCad_rrmc() As String
        Get
            Return Me._UserCad_rrmc
        End Get
        Set(ByVal Value As String)
            Me._UserCad_rrmc = Value
        End Set
    End Property

    Public Overridable Property CodPes_rrmc() As Integer
        Get
            Return Me._CodPes_rrmc
        End Get
        Set(ByVal Value As Integer)
            Me._CodPes_rrmc = Value
        End Set
    End Property

    Public Overridable Property RefExtEmpreendimento_rrmc() As String
        Get
            Return Me._RefExtEmpreendimento_rrmc
        End Get
        Set(ByVal Value As String)
            Me._RefExtEmpreendimento_rrmc = Value
        End Set
    End Property

    Public Overridable Property RefExtContrato_rrmc() As String
        Get
            Return Me._RefExtContrato_rrmc
        End Get
        Set(ByVal Value As String)
            Me._RefExtContrato_rrmc = Value
        End Set
    End Property

    Public Overridable Property PayloadBody_rrmc() As String
        Get
            Return Me._PayloadBody_rrmc
        End Get
        Set(ByVal Value As String)
            Me._PayloadBody_rrmc = Value
        End Set
    End Property

    Public Overridable Property PayloadResponse_rrmc() As String
        Get
            Return Me._PayloadResponse_rrmc
        End Get
        Set(ByVal Value As String)
            Me._PayloadResponse_rrmc = Value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Because the method is not Shared, the Static local is held per instance. It is created on
    ''' the first call when it is still Nothing, and the same object is returned thereafter.
    ''' </summary>
    Public Function ColumnNames() As _RegistroRecebiveisVinculoContratoMutuario.RegistroRecebiveisVinculoContratoMutuarioColumnNames
        Static colunas As _RegistroRecebiveisVinculoContratoMutuario.RegistroRecebiveisVinculoContratoMutuarioColumnNames
        If colunas Is Nothing Then colunas = New _RegistroRecebiveisVinculoContratoMutuario.RegistroRecebiveisVinculoContratoMutuarioColumnNames
        Return colunas
    End Function
#End Region
End Class
