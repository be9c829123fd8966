' Holds one configuration row of six values, each kept in a private field behind an overridable
' property. A caller fills it either with the six-argument constructor or property by property
' after the empty constructor. ColumnNames hands back the column-name set that goes with the same
' table.
Imports Talledex.UAU.Repositorio.Delegates
''' <summary>
''' AutoDual exposes the public members to COM through a dual class interface, so renaming, removing
''' or reordering public members changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigEnvioAutoIRPFObraInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        Private _Obra_ceaio As String
        Private _Empresa_ceaio As Int16
        Private _Num_ceaio As Int32
        Private _UsrCad_ceaio As String
        ''' <summary>
        ''' DataCad_ceaio stays at DateTime.MinValue when the parameterless constructor is used.
        ''' </summary>
        Private _DataCad_ceaio As DateTime
        ''' <summary>
        ''' UltimoAnoEnviado_ceaio is text rather than a number. Comparing or incrementing it needs
        ''' a conversion first, and it is Nothing until set.
        ''' </summary>
        Private _UltimoAnoEnviado_ceaio As String
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves both numeric fields at zero and every string field at Nothing until the properties
    ''' are set.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Here Obra_ceaio comes before Empresa_ceaio, the reverse of
    ''' ConfigDatasIdxManutenVendaAutoInfo. Check argument order when moving calls between the two.
    ''' </summary>
    Public Sub New(ByVal Obra_ceaio As String,ByVal Empresa_ceaio As Int16,ByVal Num_ceaio As Int32,ByVal UsrCad_ceaio As String,ByVal DataCad_ceaio As DateTime,ByVal UltimoAnoEnviado_ceaio As String) 
       ' Assignments go through the properties rather than the fields, so a subclass that
       ' overrides a setter has that setter run during construction.
       Me.Obra_ceaio=Obra_ceaio
       Me.Empresa_ceaio=Empresa_ceaio
       Me.Num_ceaio=Num_ceaio
       Me.UsrCad_ceaio=UsrCad_ceaio
       Me.DataCad_ceaio=DataCad_ceaio
       Me.UltimoAnoEnviado_ceaio=UltimoAnoEnviado_ceaio
    End Sub

#End Region

#Region "Propriedades"
    
    Public Overridable Property Obra_ceaio() As String
        Get
            Return _Obra_ceaio
        End Get
        Set(ByVal value As String)
		    _Obra_ceaio = value
        End Set
    End Property

    
    ''' <summary>
    ''' Int16 limits the value to -32768 through 32767, so converting a larger Int32 with CShort
    ''' raises an OverflowException.
    ''' </summary>
    Public Overridable Property Empresa_ceaio() As Int16
        Get
            Return _Empresa_ceaio
        End Get
        Set(ByVal value As Int16)
		    _Empresa_ceaio = value
        End Set
    End Property

    
    Public Overridable Property Num_ceaio() As Int32
        Get
            Return _Num_ceaio
        End Get
        Set(ByVal value As Int32)
		    _Num_ceaio = value
        End Set
    End Property

    
    Public Overridable Property UsrCad_ceaio() As String
        Get
            Return _UsrCad_ceaio
        End Get
        Set(ByVal value As String)
		    _UsrCad_ceaio = value
        End Set
    End Property

    
    Public Overridable Property DataCad_ceaio() As DateTime
        Get
            Return _DataCad_ceaio
        End Get
        Set(ByVal value As DateTime)
		    _DataCad_ceaio = value
        End Set
    End Property

    
    Public Overridable Property UltimoAnoEnviado_ceaio() As String
        Get
            Return _UltimoAnoEnviado_ceaio
        End Get
        Set(ByVal value As String)
		    _UltimoAnoEnviado_ceaio = value
        End Set
    End Property

#End Region


    Public Function ColumnNames() As _ConfigEnvioAutoIRPFObra.ConfigEnvioAutoIRPFObraColumnNames
        ' A Static local in an instance method lives per object, so each instance builds its own
        ' column-name object on the first call and returns that same object on later calls.
        Static _ColumnNames As _ConfigEnvioAutoIRPFObra.ConfigEnvioAutoIRPFObraColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigEnvioAutoIRPFObra.ConfigEnvioAutoIRPFObraColumnNames
        End If
        Return _ColumnNames
    End Function

End Class   
