Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Con0_MedicoesProjetadas
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class MedicoesProjetadasInfo
    Inherits Talledex.UAU.DAL.Info
    
    ''' <summary>
    ''' No field is nullable, so getters never throw. The parameterless constructor leaves the dates
    ''' at DateTime.MinValue and UsrCad_medproj as Nothing.
    ''' </summary>
    Private _Empresa_medproj As Int16
    Private _CodCont_medproj As Int32
    Private _Num_medproj As Int32
    Private _DataMed_medproj As DateTime
    Private _UsrCad_medproj As String
    Private _DataCad_medproj As DateTime



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes six values in field order, assigned through the Overridable properties.
    ''' DataMed_medproj and DataCad_medproj are not compared.
    ''' </summary>
    Public Sub New(ByVal Empresa_medproj As Int16, ByVal CodCont_medproj As Int32, ByVal Num_medproj As Int32, ByVal DataMed_medproj As DateTime, ByVal UsrCad_medproj As String, ByVal DataCad_medproj As DateTime)
        Me.Empresa_medproj = Empresa_medproj
        Me.CodCont_medproj = CodCont_medproj
        Me.Num_medproj = Num_medproj
        Me.DataMed_medproj = DataMed_medproj
        Me.UsrCad_medproj = UsrCad_medproj
        Me.DataCad_medproj = DataCad_medproj
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Con0_MedicoesProjetadas do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Empresa_medproj
    ''' </summary>
    Public Overridable Property Empresa_medproj() As Int16
        Get
            Return Me._Empresa_medproj
        End Get
        Set(ByVal value As Int16)
            Me._Empresa_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica CodCont_medproj
    ''' </summary>
    Public Overridable Property CodCont_medproj() As Int32
        Get
            Return Me._CodCont_medproj
        End Get
        Set(ByVal value As Int32)
            Me._CodCont_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Num_medproj
    ''' </summary>
    Public Overridable Property Num_medproj() As Int32
        Get
            Return Me._Num_medproj
        End Get
        Set(ByVal value As Int32)
            Me._Num_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataMed_medproj
    ''' </summary>
    Public Overridable Property DataMed_medproj() As DateTime
        Get
            Return Me._DataMed_medproj
        End Get
        Set(ByVal value As DateTime)
            Me._DataMed_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica UsrCad_medproj
    ''' </summary>
    Public Overridable Property UsrCad_medproj() As String
        Get
            Return Me._UsrCad_medproj
        End Get
        Set(ByVal value As String)
            Me._UsrCad_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataCad_medproj
    ''' </summary>
    Public Overridable Property DataCad_medproj() As DateTime
        Get
            Return Me._DataCad_medproj
        End Get
        Set(ByVal value As DateTime)
            Me._DataCad_medproj = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Con0_MedicoesProjetadas do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _MedicoesProjetadas.MedicoesProjetadasColumnNames
        ' Created lazily once and returned on every later call.
        If m_columNames Is Nothing Then
            m_columNames = New _MedicoesProjetadas.MedicoesProjetadasColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _MedicoesProjetadas.MedicoesProjetadasColumnNames

#End Region
End Class
