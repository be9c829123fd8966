' Carries one row of values over Talledex.UAU.DAL.Info: two Long numbers, an index code, two
' dates, a company number, a work code and an Int32 number. Private fields sit behind Overridable
' properties. Two of the fields are Nullable, but their properties expose plain DateTime and
' Int32, so an empty field shows up only as an exception when it is read. ColumnNames returns a
' column-names object created lazily for each instance.
Imports Talledex.UAU.Repositorio.Delegates
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigDatasIdxManutenVendaAutoInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        Private _Num_cdmv As Long
        Private _NumMva_cdmv As Long
        Private _CodIdx_cdmv As String
        Private _DataPlanoIndexador_cdmv As DateTime
        ''' <summary>
        ''' Declared Nullable, but the constructor and the setter only ever store a real DateTime.
        ''' The field lacks a value only on a default-constructed instance whose property was never
        ''' set.
        ''' </summary>
        Private _NovaDataPlanoIndexador_cdmv As System.Nullable(Of DateTime)
        Private _Empresa_cdmv As Int16
        Private _Obra_cdmv As String
        Private _NumObe_cdmv As System.Nullable(Of Int32)
#End Region

#Region "Construtores"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' All eight arguments are required and non-nullable, so this constructor always fills both
    ''' Nullable fields.
    ''' </summary>
    Public Sub New(ByVal Num_cdmv As Long,ByVal NumMva_cdmv As Long,ByVal CodIdx_cdmv As String,ByVal DataPlanoIndexador_cdmv As DateTime,ByVal NovaDataPlanoIndexador_cdmv As DateTime,ByVal Empresa_cdmv As Int16,ByVal Obra_cdmv As String,ByVal NumObe_cdmv As Int32) 
       Me.Num_cdmv=Num_cdmv
       Me.NumMva_cdmv=NumMva_cdmv
       Me.CodIdx_cdmv=CodIdx_cdmv
       Me.DataPlanoIndexador_cdmv=DataPlanoIndexador_cdmv
       Me.NovaDataPlanoIndexador_cdmv=NovaDataPlanoIndexador_cdmv
       Me.Empresa_cdmv=Empresa_cdmv
       Me.Obra_cdmv=Obra_cdmv
       Me.NumObe_cdmv=NumObe_cdmv
    End Sub

#End Region

#Region "Propriedades"
    
    Public Overridable Property Num_cdmv() As Long
        Get
            Return _Num_cdmv
        End Get
        Set(ByVal value As Long)
		    _Num_cdmv = value
        End Set
    End Property

    
    Public Overridable Property NumMva_cdmv() As Long
        Get
            Return _NumMva_cdmv
        End Get
        Set(ByVal value As Long)
		    _NumMva_cdmv = value
        End Set
    End Property

    
    Public Overridable Property CodIdx_cdmv() As String
        Get
            Return _CodIdx_cdmv
        End Get
        Set(ByVal value As String)
		    _CodIdx_cdmv = value
        End Set
    End Property

    
    Public Overridable Property DataPlanoIndexador_cdmv() As DateTime
        Get
            Return _DataPlanoIndexador_cdmv
        End Get
        Set(ByVal value As DateTime)
		    _DataPlanoIndexador_cdmv = value
        End Set
    End Property

    
    ''' <summary>
    ''' Reading converts the Nullable field to DateTime. If the field has no value (default
    ''' constructor, never set), that conversion throws InvalidOperationException instead of
    ''' returning a default date.
    ''' </summary>
    Public Overridable Property NovaDataPlanoIndexador_cdmv() As DateTime
        Get
            Return _NovaDataPlanoIndexador_cdmv
        End Get
        Set(ByVal value As DateTime)
		    _NovaDataPlanoIndexador_cdmv = value
        End Set
    End Property

    
    Public Overridable Property Empresa_cdmv() As Int16
        Get
            Return _Empresa_cdmv
        End Get
        Set(ByVal value As Int16)
		    _Empresa_cdmv = value
        End Set
    End Property

    
    Public Overridable Property Obra_cdmv() As String
        Get
            Return _Obra_cdmv
        End Get
        Set(ByVal value As String)
		    _Obra_cdmv = value
        End Set
    End Property

    
    ''' <summary>
    ''' Uses the same conversion as NovaDataPlanoIndexador_cdmv: reading before any assignment
    ''' throws instead of returning 0.
    ''' </summary>
    Public Overridable Property NumObe_cdmv() As Int32
        Get
            Return _NumObe_cdmv
        End Get
        Set(ByVal value As Int32)
		    _NumObe_cdmv = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The Static local is kept per instance. The first call creates the column-names object and
    ''' later calls on the same instance return it.
    ''' </summary>
    Public Function ColumnNames() As _ConfigDatasIdxManutenVendaAuto.ConfigDatasIdxManutenVendaAutoColumnNames
        Static _ColumnNames As _ConfigDatasIdxManutenVendaAuto.ConfigDatasIdxManutenVendaAutoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigDatasIdxManutenVendaAuto.ConfigDatasIdxManutenVendaAutoColumnNames
        End If
        Return _ColumnNames
    End Function

End Class   
