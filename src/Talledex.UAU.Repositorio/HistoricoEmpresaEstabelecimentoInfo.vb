' Holds the values of one HistoricoEmpresaEstabelecimento record as plain properties on an Info
' subclass, and exposes them to COM through an automatically generated dual class interface.
' Values come in one at a time through the setters, or all at once through the full constructor,
' which routes every argument through those same setters. Nothing is validated, converted or
' cross-checked. DataTermino_HistEmpEst and CodEvento_HistEmpEst are kept in Nullable backing
' fields, so they cannot be read until assigned. ColumnNames lazily builds and caches one
' companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoEmpresaEstabelecimentoInfo
    Inherits Info

#Region " Construtores "

    ''' <summary>
    ''' Leaves every field at its .NET default: strings are Nothing, numbers are 0 and the plain
    ''' DateTime fields are DateTime.MinValue. The two Nullable-backed fields stay empty, so reading
    ''' DataTermino_HistEmpEst or CodEvento_HistEmpEst before setting them throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the backing fields, so a subclass
    ''' that overrides a setter sees each assignment here, before its own constructor body runs.
    ''' Every one of the thirteen arguments is a non-nullable type, so after this constructor the
    ''' Nullable-backed properties are readable too.
    ''' </summary>
    Public Sub New(Num_HistEmpEst As Int64, CodEmp_HistEmpEst As Int16, CodObr_HistEmpEst As String, DataInicio_HistEmpEst As DateTime, DataTermino_HistEmpEst As DateTime, Acao_HistEmpEst As Byte, Historico_HistEmpEst As String, CodEvento_HistEmpEst As Int64, TipoEvento_HistEmpEst As String, Origem_HistEmpEst As Byte, DataAlt_HistEmpEst As DateTime, UsrAlt_HistEmpEst As String, IdRegistro_HistEmpEst As String)

        Me.Num_HistEmpEst = Num_HistEmpEst
        Me.CodEmp_HistEmpEst = CodEmp_HistEmpEst
        Me.CodObr_HistEmpEst = CodObr_HistEmpEst
        Me.DataInicio_HistEmpEst = DataInicio_HistEmpEst
        Me.DataTermino_HistEmpEst = DataTermino_HistEmpEst
        Me.Acao_HistEmpEst = Acao_HistEmpEst
        Me.Historico_HistEmpEst = Historico_HistEmpEst
        Me.CodEvento_HistEmpEst = CodEvento_HistEmpEst
        Me.TipoEvento_HistEmpEst = TipoEvento_HistEmpEst
        Me.Origem_HistEmpEst = Origem_HistEmpEst
        Me.DataAlt_HistEmpEst = DataAlt_HistEmpEst
        Me.UsrAlt_HistEmpEst = UsrAlt_HistEmpEst
        Me.IdRegistro_HistEmpEst = IdRegistro_HistEmpEst

    End Sub


#End Region

#Region " Propriedades "

    Private _Num_HistEmpEst As Int64
    Public Overridable Property Num_HistEmpEst() As Int64
        Get
            Return _Num_HistEmpEst
        End Get
        Set(ByVal Value As Int64)
            _Num_HistEmpEst = Value
        End Set
    End Property

    ''' <summary>
    ''' Int16 limits this code to -32768..32767, so a wider value must be narrowed by the caller
    ''' before it reaches the setter.
    ''' </summary>
    Private _CodEmp_HistEmpEst As Int16
    Public Overridable Property CodEmp_HistEmpEst() As Int16
        Get
            Return _CodEmp_HistEmpEst
        End Get
        Set(ByVal Value As Int16)
            _CodEmp_HistEmpEst = Value
        End Set
    End Property

    Private _CodObr_HistEmpEst As String
    Public Overridable Property CodObr_HistEmpEst() As String
        Get
            Return _CodObr_HistEmpEst
        End Get
        Set(ByVal Value As String)
            _CodObr_HistEmpEst = Value
        End Set
    End Property

    Private _DataInicio_HistEmpEst As DateTime
    Public Overridable Property DataInicio_HistEmpEst() As DateTime
        Get
            Return _DataInicio_HistEmpEst
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_HistEmpEst = Value
        End Set
    End Property

    ''' <summary>
    ''' The backing store is Nullable but the property is typed as plain DateTime. The getter takes
    ''' .Value, so it throws InvalidOperationException while no date has been set. The setter always
    ''' wraps its argument, so once assigned the property cannot be put back into the empty state
    ''' through this property.
    ''' </summary>
    Private _DataTermino_HistEmpEst As Nullable(Of DateTime)
    Public Overridable Property DataTermino_HistEmpEst() As DateTime
        Get
            Return _DataTermino_HistEmpEst.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_HistEmpEst = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    Private _Acao_HistEmpEst As Byte
    Public Overridable Property Acao_HistEmpEst() As Byte
        Get
            Return _Acao_HistEmpEst
        End Get
        Set(ByVal Value As Byte)
            _Acao_HistEmpEst = Value
        End Set
    End Property

    Private _Historico_HistEmpEst As String
    Public Overridable Property Historico_HistEmpEst() As String
        Get
            Return _Historico_HistEmpEst
        End Get
        Set(ByVal Value As String)
            _Historico_HistEmpEst = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern as DataTermino_HistEmpEst: assigning 0 stores a present value of 0,
    ''' not an empty one, and only a never-assigned instance throws on read.
    ''' </summary>
    Private _CodEvento_HistEmpEst As Nullable(Of Int64)
    Public Overridable Property CodEvento_HistEmpEst() As Int64
        Get
            Return _CodEvento_HistEmpEst.Value
        End Get
        Set(ByVal Value As Int64)
            _CodEvento_HistEmpEst = New Nullable(Of Int64)(Value)
        End Set
    End Property

    Private _TipoEvento_HistEmpEst As String
    Public Overridable Property TipoEvento_HistEmpEst() As String
        Get
            Return _TipoEvento_HistEmpEst
        End Get
        Set(ByVal Value As String)
            _TipoEvento_HistEmpEst = Value
        End Set
    End Property

    Private _Origem_HistEmpEst As Byte
    Public Overridable Property Origem_HistEmpEst() As Byte
        Get
            Return _Origem_HistEmpEst
        End Get
        Set(ByVal Value As Byte)
            _Origem_HistEmpEst = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain DateTime, so an unset value reads back as DateTime.MinValue instead of throwing,
    ''' unlike the Nullable-backed DataTermino_HistEmpEst.
    ''' </summary>
    Private _DataAlt_HistEmpEst As DateTime
    Public Overridable Property DataAlt_HistEmpEst() As DateTime
        Get
            Return _DataAlt_HistEmpEst
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_HistEmpEst = Value
        End Set
    End Property

    Private _UsrAlt_HistEmpEst As String
    Public Overridable Property UsrAlt_HistEmpEst() As String
        Get
            Return _UsrAlt_HistEmpEst
        End Get
        Set(ByVal Value As String)
            _UsrAlt_HistEmpEst = Value
        End Set
    End Property

    Private _IdRegistro_HistEmpEst As String
    Public Overridable Property IdRegistro_HistEmpEst() As String
        Get
            Return _IdRegistro_HistEmpEst
        End Get
        Set(ByVal Value As String)
            _IdRegistro_HistEmpEst = Value
        End Set
    End Property
#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private _ColumnNames As _HistoricoEmpresaEstabelecimento.HistoricoEmpresaEstabelecimentoColumnNames

    ''' <summary>
    ''' Builds the companion object on the first call, stores it, and returns that same object on
    ''' every later call for this instance, so all callers of one Info object share a single
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoEmpresaEstabelecimento.HistoricoEmpresaEstabelecimentoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoEmpresaEstabelecimento.HistoricoEmpresaEstabelecimentoColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
