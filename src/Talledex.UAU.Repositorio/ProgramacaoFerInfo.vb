' Holds one record of eleven values: a start date, an end date and a day count, plus creation and
' change audit fields. Three fields are Nullable (the creation date, NumFer and the change date);
' their getters return .Value and throw until assigned, and their setters always store a present
' value. The day count is stored beside the two dates and is not computed from them, so keeping
' QtdeDias_PrgF consistent with DataInicio_PrgF and DataFim_PrgF is up to whoever fills the
' object. ColumnNames returns a ProgramacaoFerColumnNames for each instance, created on first use.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProgramacaoFer

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProgramacaoFerInfo
       Inherits Info

       Private _NumCapRH_PrgF As Int32
       ''' <summary>
       ''' DataAnoAq_PrgF, DataInicio_PrgF and DataFim_PrgF are plain DateTime, so on an object from
       ''' New() they read as DateTime.MinValue rather than throwing.
       ''' </summary>
       Private _DataAnoAq_PrgF As DateTime
       Private _Num_PrgF As Int16
       ''' <summary>
       ''' Int16 caps the day count at 32767. Nothing here ties it to the dates, so a range of 1 to
       ''' 30 with QtdeDias_PrgF = 10 is kept exactly as given.
       ''' </summary>
       Private _QtdeDias_PrgF As Int16
       ''' <summary>
       ''' Unlike DataInicio_PrgF, the creation date can be absent, and reading DataCad_PrgF while
       ''' it is absent throws InvalidOperationException.
       ''' </summary>
       Private _DataCad_PrgF As Nullable(Of DateTime)
       Private _UsrCad_PrgF As String
       Private _DataInicio_PrgF As DateTime
       Private _DataFim_PrgF As DateTime
       Private _NumFer_PrgF As Nullable(Of Int16)
       Private _DataAlt_PrgF As Nullable(Of DateTime)
       Private _UsrAlt_PrgF As String

       Public Sub New()
       End Sub

       ''' <summary>
       ''' All three nullable fields receive plain values here, so after this constructor every
       ''' property can be read without throwing.
       ''' </summary>
       Public Sub New(NumCapRH_PrgF As Int32, DataAnoAq_PrgF As DateTime, Num_PrgF As Int16, QtdeDias_PrgF As Int16, DataCad_PrgF As DateTime, UsrCad_PrgF As String, DataInicio_PrgF As DateTime, DataFim_PrgF As DateTime, NumFer_PrgF As Int16, DataAlt_PrgF As DateTime, UsrAlt_PrgF As String)
           Me.NumCapRH_PrgF = NumCapRH_PrgF
           Me.DataAnoAq_PrgF = DataAnoAq_PrgF
           Me.Num_PrgF = Num_PrgF
           Me.QtdeDias_PrgF = QtdeDias_PrgF
           Me.DataCad_PrgF = DataCad_PrgF
           Me.UsrCad_PrgF = UsrCad_PrgF
           Me.DataInicio_PrgF = DataInicio_PrgF
           Me.DataFim_PrgF = DataFim_PrgF
           Me.NumFer_PrgF = NumFer_PrgF
           Me.DataAlt_PrgF = DataAlt_PrgF
           Me.UsrAlt_PrgF = UsrAlt_PrgF
       End Sub

       Public Overridable Property NumCapRH_PrgF As Int32
           Get
               Return _NumCapRH_PrgF
           End Get
           Set(value As Int32)
               _NumCapRH_PrgF = value
           End Set
       End Property

       Public Overridable Property DataAnoAq_PrgF As DateTime
           Get
               Return _DataAnoAq_PrgF
           End Get
           Set(value As DateTime)
               _DataAnoAq_PrgF = value
           End Set
       End Property

       Public Overridable Property Num_PrgF As Int16
           Get
               Return _Num_PrgF
           End Get
           Set(value As Int16)
               _Num_PrgF = value
           End Set
       End Property

       Public Overridable Property QtdeDias_PrgF As Int16
           Get
               Return _QtdeDias_PrgF
           End Get
           Set(value As Int16)
               _QtdeDias_PrgF = value
           End Set
       End Property

       Public Overridable Property DataCad_PrgF As DateTime
           Get
               ' Throws on a New() instance until DataCad_PrgF is assigned.
               Return _DataCad_PrgF.Value
           End Get
           Set(value As DateTime)
               _DataCad_PrgF = value
           End Set
       End Property

       Public Overridable Property UsrCad_PrgF As String
           Get
               Return _UsrCad_PrgF
           End Get
           Set(value As String)
               _UsrCad_PrgF = value
           End Set
       End Property

       Public Overridable Property DataInicio_PrgF As DateTime
           Get
               Return _DataInicio_PrgF
           End Get
           Set(value As DateTime)
               _DataInicio_PrgF = value
           End Set
       End Property

       Public Overridable Property DataFim_PrgF As DateTime
           Get
               Return _DataFim_PrgF
           End Get
           Set(value As DateTime)
               _DataFim_PrgF = value
           End Set
       End Property

       Public Overridable Property NumFer_PrgF As Int16
           Get
               ' NumFer_PrgF follows the same rule: the read throws while the field is empty, and
               ' any assigned Int16, including 0, is returned.
               Return _NumFer_PrgF.Value
           End Get
           Set(value As Int16)
               _NumFer_PrgF = value
           End Set
       End Property

       Public Overridable Property DataAlt_PrgF As DateTime
           Get
               ' The change date throws when unset, which lets a record without changes stay
               ' distinct from one changed at DateTime.MinValue.
               Return _DataAlt_PrgF.Value
           End Get
           Set(value As DateTime)
               _DataAlt_PrgF = value
           End Set
       End Property

       Public Overridable Property UsrAlt_PrgF As String
           Get
               Return _UsrAlt_PrgF
           End Get
           Set(value As String)
               _UsrAlt_PrgF = value
           End Set
       End Property

       Private _columnNames As ProgramacaoFerColumnNames

       ''' <summary>
       ''' Lazily creates ProgramacaoFerColumnNames and keeps it for all later calls on this object.
       ''' </summary>
       Public Function ColumnNames() As ProgramacaoFerColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProgramacaoFerColumnNames
           End If
           Return _columnNames
       End Function

   End Class
