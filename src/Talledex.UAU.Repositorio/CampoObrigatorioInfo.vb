' Stores seven values (an Int16, four strings, a Boolean and a DateTime) on a
' Talledex.UAU.DAL.Info subclass exposed through an AutoDual COM interface. The class only stores
' them and performs no checks. Values come in either all at once through the seven-argument
' constructor or one by one through the setters. Both paths write the same private fields.
' ColumnNames gives each instance its own lazily created column-names object.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties the COM interface layout to the public members, so adding, removing or reordering
''' them affects early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampoObrigatorioInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Int16, so callers holding an Int32 must convert, and values outside -32768 to 32767 raise an
    ''' overflow on conversion.
    ''' </summary>
    Private _Processo_CampoObrig As Int16
    Private _Tabela_CampoObrig As String
    Private _Campo_CampoObrig As String
    Private _DescricaoCampo_CampoObrig As String
    Private _UsrAlt_CampoObrig As String
    ''' <summary>
    ''' Defaults to False after the parameterless constructor.
    ''' </summary>
    Private _Fixo_CampoObrig As Boolean
    ''' <summary>
    ''' Plain DateTime: it reads DateTime.MinValue until assigned.
    ''' </summary>
    Private _DataAlt_CampoObrig As DateTime

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run here before the derived
    ''' constructor body. String arguments are kept as passed, including Nothing.
    ''' </summary>
    Public Sub New(ByVal Processo_CampoObrig As Int16, ByVal Tabela_CampoObrig As String, ByVal Campo_CampoObrig As String, ByVal DescricaoCampo_CampoObrig As String, ByVal UsrAlt_CampoObrig As String, ByVal Fixo_CampoObrig As Boolean, ByVal DataAlt_CampoObrig As DateTime)
        MyBase.New()
        Me.Processo_CampoObrig = Processo_CampoObrig
        Me.Tabela_CampoObrig = Tabela_CampoObrig
        Me.Campo_CampoObrig = Campo_CampoObrig
        Me.DescricaoCampo_CampoObrig = DescricaoCampo_CampoObrig
        Me.UsrAlt_CampoObrig = UsrAlt_CampoObrig
        Me.Fixo_CampoObrig = Fixo_CampoObrig
        Me.DataAlt_CampoObrig = DataAlt_CampoObrig
    End Sub

    Public Overridable Property Processo_CampoObrig() As Int16
        Get
            Return _Processo_CampoObrig
        End Get
        Set(ByVal Value As Int16)
            _Processo_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property Tabela_CampoObrig() As String
        Get
            Return _Tabela_CampoObrig
        End Get
        Set(ByVal Value As String)
            _Tabela_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property Campo_CampoObrig() As String
        Get
            Return _Campo_CampoObrig
        End Get
        Set(ByVal Value As String)
            _Campo_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property DescricaoCampo_CampoObrig() As String
        Get
            Return _DescricaoCampo_CampoObrig
        End Get
        Set(ByVal Value As String)
            _DescricaoCampo_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_CampoObrig() As String
        Get
            Return _UsrAlt_CampoObrig
        End Get
        Set(ByVal Value As String)
            _UsrAlt_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property Fixo_CampoObrig() As Boolean
        Get
            Return _Fixo_CampoObrig
        End Get
        Set(ByVal Value As Boolean)
            _Fixo_CampoObrig = Value
        End Set
    End Property

    Public Overridable Property DataAlt_CampoObrig() As DateTime
        Get
            Return _DataAlt_CampoObrig
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_CampoObrig = Value
        End Set
    End Property

    Private _columnNames As _CampoObrigatorio.CampoObrigatorioColumnNames
    Public Function ColumnNames() As _CampoObrigatorio.CampoObrigatorioColumnNames
        ' Built on the first call and cached, so repeated calls on one instance share the object.
        If _columnNames Is Nothing Then _columnNames = New _CampoObrigatorio.CampoObrigatorioColumnNames
        Return _columnNames
    End Function

End Class
