' Holds one record of eight plain values, none of them Nullable. Every property can therefore be
' read at any time and returns the CLR default until set: Nothing for strings, 0 for the Short
' fields and DateTime.MinValue for DataCad_pfrm. Values pass through the properties unchanged,
' with no validation. ColumnNames supplies a ProgramaFormularioColumnNames object that is built on
' first request and reused afterwards.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProgramaFormulario

''' <summary>
''' AutoDual generates a dual COM interface from the public members, so their set and order form the
''' COM-visible contract.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProgramaFormularioInfo
    Inherits Info

    Private _CodPrg_pfrm As String
    Private _CodFrm_pfrm As String
    ''' <summary>
    ''' Acao_pfrm and Tipo_pfrm are Short codes stored as given; this class gives them no meaning or
    ''' range.
    ''' </summary>
    Private _Acao_pfrm As Short
    Private _CodEvFrm_pfrm As String
    Private _Atividade_pfrm As String
    Private _Tipo_pfrm As Short
    Private _UsrCad_pfrm As String
    Private _DataCad_pfrm As Date

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so overriding setters in a subclass run during
    ''' construction.
    ''' </summary>
    Public Sub New(CodPrg_pfrm As String, CodFrm_pfrm As String, Acao_pfrm As Short, CodEvFrm_pfrm As String, Atividade_pfrm As String, Tipo_pfrm As Short, UsrCad_pfrm As String, DataCad_pfrm As Date)
        Me.CodPrg_pfrm = CodPrg_pfrm
        Me.CodFrm_pfrm = CodFrm_pfrm
        Me.Acao_pfrm = Acao_pfrm
        Me.CodEvFrm_pfrm = CodEvFrm_pfrm
        Me.Atividade_pfrm = Atividade_pfrm
        Me.Tipo_pfrm = Tipo_pfrm
        Me.UsrCad_pfrm = UsrCad_pfrm
        Me.DataCad_pfrm = DataCad_pfrm
    End Sub

    Public Overridable Property CodPrg_pfrm As String
        Get
            Return _CodPrg_pfrm
        End Get
        Set(value As String)
            _CodPrg_pfrm = value
        End Set
    End Property

    Public Overridable Property CodFrm_pfrm As String
        Get
            Return _CodFrm_pfrm
        End Get
        Set(value As String)
            _CodFrm_pfrm = value
        End Set
    End Property

    Public Overridable Property Acao_pfrm As Short
        Get
            Return _Acao_pfrm
        End Get
        Set(value As Short)
            _Acao_pfrm = value
        End Set
    End Property

    Public Overridable Property CodEvFrm_pfrm As String
        Get
            Return _CodEvFrm_pfrm
        End Get
        Set(value As String)
            _CodEvFrm_pfrm = value
        End Set
    End Property

    Public Overridable Property Atividade_pfrm As String
        Get
            Return _Atividade_pfrm
        End Get
        Set(value As String)
            _Atividade_pfrm = value
        End Set
    End Property

    Public Overridable Property Tipo_pfrm As Short
        Get
            Return _Tipo_pfrm
        End Get
        Set(value As Short)
            _Tipo_pfrm = value
        End Set
    End Property

    Public Overridable Property UsrCad_pfrm As String
        Get
            Return _UsrCad_pfrm
        End Get
        Set(value As String)
            _UsrCad_pfrm = value
        End Set
    End Property

    Public Overridable Property DataCad_pfrm As Date
        Get
            Return _DataCad_pfrm
        End Get
        Set(value As Date)
            _DataCad_pfrm = value
        End Set
    End Property

    Private _columnNames As ProgramaFormularioColumnNames

    ''' <summary>
    ''' Builds ProgramaFormularioColumnNames on the first call and caches it, so one object always
    ''' hands back the same instance.
    ''' </summary>
    Public Function ColumnNames() As ProgramaFormularioColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New ProgramaFormularioColumnNames
        End If
        Return _columnNames
    End Function

End Class
