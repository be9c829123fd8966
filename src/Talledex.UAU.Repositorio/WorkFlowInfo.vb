Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela wk0_WorkFlow
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class WorkFlowInfo
    Inherits Talledex.UAU.DAL.Info
    
    Private _NumVcwf_Wkf As Int32
    ''' <summary>
    ''' Int16, so only -32768 through 32767 fit; a wider number must be narrowed by the caller
    ''' before assignment.
    ''' </summary>
    Private _NumWorkflow_wkf As Int16
    Private _DataCad_wkf As DateTime
    Private _UsrCad_wkf As String
    Private _Prazo_wkf As Int32
    ''' <summary>
    ''' Nullable field behind a non-nullable property. It has no value until NumOco_wkf is assigned
    ''' or the full constructor runs.
    ''' </summary>
    Private _NumOco_wkf As Nullable(Of Int32)



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Sets every property through its Overridable accessor, so derived overrides run during
    ''' construction. NumOco_wkf is a plain Int32 here, so this path always gives it a value.
    ''' </summary>
    Public Sub New(ByVal NumVcwf_Wkf As Int32, ByVal NumWorkflow_wkf As Int16, ByVal DataCad_wkf As DateTime, ByVal UsrCad_wkf As String, ByVal Prazo_wkf As Int32, ByVal NumOco_wkf As Int32)
        Me.NumVcwf_Wkf = NumVcwf_Wkf
        Me.NumWorkflow_wkf = NumWorkflow_wkf
        Me.DataCad_wkf = DataCad_wkf
        Me.UsrCad_wkf = UsrCad_wkf
        Me.Prazo_wkf = Prazo_wkf
        Me.NumOco_wkf = NumOco_wkf
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela _WorkFlow do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica NumVcwf_Wkf
    ''' </summary>
    Public Overridable Property NumVcwf_Wkf() As Int32
        Get
            Return Me._NumVcwf_Wkf
        End Get
        Set(ByVal value As Int32)
            Me._NumVcwf_Wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumWorkflow_wkf
    ''' </summary>
    Public Overridable Property NumWorkflow_wkf() As Int16
        Get
            Return Me._NumWorkflow_wkf
        End Get
        Set(ByVal value As Int16)
            Me._NumWorkflow_wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataCad_wkf
    ''' </summary>
    Public Overridable Property DataCad_wkf() As DateTime
        Get
            Return Me._DataCad_wkf
        End Get
        Set(ByVal value As DateTime)
            Me._DataCad_wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica UsrCad_wkf
    ''' </summary>
    Public Overridable Property UsrCad_wkf() As String
        Get
            Return Me._UsrCad_wkf
        End Get
        Set(ByVal value As String)
            Me._UsrCad_wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Prazo_wkf
    ''' </summary>
    Public Overridable Property Prazo_wkf() As Int32
        Get
            Return Me._Prazo_wkf
        End Get
        Set(ByVal value As Int32)
            Me._Prazo_wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica NumOco_wkf
    ''' </summary>
    Public Overridable Property NumOco_wkf() As Int32
        Get
            ' Throws InvalidOperationException if no value was ever assigned. Neither the getter
            ' nor the setter can expose or restore the empty state.
            Return Me._NumOco_wkf.Value
        End Get
        Set(ByVal value As Int32)
            Me._NumOco_wkf = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela _WorkFlow do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _WorkFlow.WorkFlowColumnNames
        ' Built lazily once, then reused for the life of the instance.
        If m_columNames Is Nothing Then
            m_columNames = New _WorkFlow.WorkFlowColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _WorkFlow.WorkFlowColumnNames

#End Region
End Class
