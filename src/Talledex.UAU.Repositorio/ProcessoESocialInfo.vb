' Carries one record of eighteen values, six of which sit in Nullable fields so that an absent
' value is kept apart from zero or a default date. The public properties hide that difference:
' each getter for a nullable field returns .Value and each setter wraps the incoming value, so
' such a property can be read only once it has been assigned. The full constructor assigns every
' property, leaving all eighteen fields with values, while the parameterless constructor leaves
' the six nullable ones empty. ColumnNames supplies a lazily created ProcessoESocialColumnNames
' companion for each instance.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProcessoESocial

''' <summary>
''' AutoDual exposes the public members to COM as a generated dual interface, so changing the public
''' member list changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProcessoESocialInfo
       Inherits Info

       ''' <summary>
       ''' The fields are Protected rather than Private, so a subclass can test HasValue on the
       ''' Nullable ones directly, which the public properties offer no way to do.
       ''' </summary>
       Protected _Numero_proce As Int32
       Protected _TipoProc_proce As Byte
       Protected _NumProc_proce As String
       Protected _Descricao_proce As String
       Protected _Obs_proce As String
       Protected _DataIniValidade_proce As DateTime
       ''' <summary>
       ''' Nullable so the end date can be absent. While it is absent, reading DataFimValidade_proce
       ''' throws InvalidOperationException.
       ''' </summary>
       Protected _DataFimValidade_proce As Nullable(Of DateTime)
       Protected _NacaoVara_proce As String
       Protected _UfVara_proce As String
       Protected _NumCidVara_proce As Nullable(Of Int32)
       Protected _IdVara_proce As String
       Protected _IndAutoria_proce As Nullable(Of Byte)
       Protected _AtInat_proce As Boolean
       Protected _DataAlt_proce As DateTime
       Protected _UsrAlt_proce As String
       Protected _Anexos_proce As Nullable(Of Byte)
       Protected _IndMateriaProc_proce As Nullable(Of Byte)
       Protected _CodEmp_proce As Nullable(Of Short)

       Public Sub New()
       End Sub

       ''' <summary>
       ''' Every parameter is a non-nullable type, so this overload cannot leave the end date, city
       ''' number or any indicator absent. To keep one empty, start from the parameterless
       ''' constructor and skip that property.
       ''' </summary>
       Public Sub New(Numero_proce As Int32, TipoProc_proce As Byte, NumProc_proce As String, Descricao_proce As String, Obs_proce As String, _
DataIniValidade_proce As DateTime, DataFimValidade_proce As DateTime, NacaoVara_proce As String, UfVara_proce As String, _
NumCidVara_proce As Int32, IdVara_proce As String, IndAutoria_proce As Byte, AtInat_proce As Boolean, _
DataAlt_proce As DateTime, UsrAlt_proce As String, Anexos_proce As Byte, IndMateriaProc_proce As Byte, CodEmp_proce As Short)
           ' Goes through the Overridable setters, so subclass overrides run here during
           ' construction.
           Me.Numero_proce = Numero_proce
           Me.TipoProc_proce = TipoProc_proce
           Me.NumProc_proce = NumProc_proce
           Me.Descricao_proce = Descricao_proce
           Me.Obs_proce = Obs_proce
           Me.DataIniValidade_proce = DataIniValidade_proce
           Me.DataFimValidade_proce = DataFimValidade_proce
           Me.NacaoVara_proce = NacaoVara_proce
           Me.UfVara_proce = UfVara_proce
           Me.NumCidVara_proce = NumCidVara_proce
           Me.IdVara_proce = IdVara_proce
           Me.IndAutoria_proce = IndAutoria_proce
           Me.AtInat_proce = AtInat_proce
           Me.DataAlt_proce = DataAlt_proce
           Me.UsrAlt_proce = UsrAlt_proce
           Me.Anexos_proce = Anexos_proce
           Me.IndMateriaProc_proce = IndMateriaProc_proce
           Me.CodEmp_proce = CodEmp_proce
       End Sub

       Public Overridable Property Numero_proce As Int32
           Get
               Return _Numero_proce
           End Get
           Set(ByVal value As Int32)
               _Numero_proce = value
           End Set
       End Property

       Public Overridable Property TipoProc_proce As Byte
           Get
               Return _TipoProc_proce
           End Get
           Set(ByVal value As Byte)
               _TipoProc_proce = value
           End Set
       End Property

       Public Overridable Property NumProc_proce As String
           Get
               Return _NumProc_proce
           End Get
           Set(ByVal value As String)
               _NumProc_proce = value
           End Set
       End Property

       Public Overridable Property Descricao_proce As String
           Get
               Return _Descricao_proce
           End Get
           Set(ByVal value As String)
               _Descricao_proce = value
           End Set
       End Property

       Public Overridable Property Obs_proce As String
           Get
               Return _Obs_proce
           End Get
           Set(ByVal value As String)
               _Obs_proce = value
           End Set
       End Property

       Public Overridable Property DataIniValidade_proce As DateTime
           Get
               Return _DataIniValidade_proce
           End Get
           Set(ByVal value As DateTime)
               _DataIniValidade_proce = value
           End Set
       End Property

       Public Overridable Property DataFimValidade_proce As DateTime
           Get
               ' Example: on an object from New() with no assignment, this read throws
               ' InvalidOperationException; after DataFimValidade_proce is set to a date, it
               ' returns that date.
               Return _DataFimValidade_proce.Value
           End Get
           Set(ByVal value As DateTime)
               ' The implicit widening from DateTime to Nullable(Of DateTime) sets HasValue to
               ' True, and no setter here can return the field to the empty state.
               _DataFimValidade_proce = value
           End Set
       End Property

       Public Overridable Property NacaoVara_proce As String
           Get
               Return _NacaoVara_proce
           End Get
           Set(ByVal value As String)
               _NacaoVara_proce = value
           End Set
       End Property

       Public Overridable Property UfVara_proce As String
           Get
               Return _UfVara_proce
           End Get
           Set(ByVal value As String)
               _UfVara_proce = value
           End Set
       End Property

       Public Overridable Property NumCidVara_proce As Int32
           Get
               ' Same .Value pattern as the end date: the read throws while the city number has
               ' never been assigned.
               Return _NumCidVara_proce.Value
           End Get
           Set(ByVal value As Int32)
               _NumCidVara_proce = value
           End Set
       End Property

       Public Overridable Property IdVara_proce As String
           Get
               Return _IdVara_proce
           End Get
           Set(ByVal value As String)
               _IdVara_proce = value
           End Set
       End Property

       Public Overridable Property IndAutoria_proce As Byte
           Get
               ' Throws until IndAutoria_proce is set; once it is set, even 0 is returned as a
               ' present value.
               Return _IndAutoria_proce.Value
           End Get
           Set(ByVal value As Byte)
               _IndAutoria_proce = value
           End Set
       End Property

       Public Overridable Property AtInat_proce As Boolean
           Get
               Return _AtInat_proce
           End Get
           Set(ByVal value As Boolean)
               _AtInat_proce = value
           End Set
       End Property

       Public Overridable Property DataAlt_proce As DateTime
           Get
               Return _DataAlt_proce
           End Get
           Set(ByVal value As DateTime)
               _DataAlt_proce = value
           End Set
       End Property

       Public Overridable Property UsrAlt_proce As String
           Get
               Return _UsrAlt_proce
           End Get
           Set(ByVal value As String)
               _UsrAlt_proce = value
           End Set
       End Property

       Public Overridable Property Anexos_proce As Byte
           Get
               ' An unset attachment indicator makes this read throw instead of returning 0.
               Return _Anexos_proce.Value
           End Get
           Set(ByVal value As Byte)
               _Anexos_proce = value
           End Set
       End Property

       Public Overridable Property IndMateriaProc_proce As Byte
           Get
               Return _IndMateriaProc_proce.Value
           End Get
           Set(ByVal value As Byte)
               _IndMateriaProc_proce = value
           End Set
       End Property

       Public Overridable Property CodEmp_proce As Short
           Get
               ' On an object built with New() and not yet filled, reading CodEmp_proce throws
               ' rather than returning 0. After CodEmp_proce = 3 it returns 3.
               Return _CodEmp_proce.Value
           End Get
           Set(ByVal value As Short)
               _CodEmp_proce = value
           End Set
       End Property

       Private _columnNames As ProcessoESocialColumnNames

       ''' <summary>
       ''' Builds the ProcessoESocialColumnNames instance on the first call and stores it, so
       ''' repeated calls on one object share a single instance.
       ''' </summary>
       Public Function ColumnNames() As ProcessoESocialColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProcessoESocialColumnNames
           End If
           Return _columnNames
       End Function

   End Class
