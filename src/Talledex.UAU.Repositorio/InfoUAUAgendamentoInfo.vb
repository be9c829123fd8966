' Holds one schedule-style record as a plain data object that COM clients can reach through the
' AutoDual interface. Most date and hour fields sit in nullable backing fields, but their
' properties expose plain types: setting them fills the Nullable, and reading them unwraps it with
' .Value. The full constructor takes only plain types, so an object built with it has every field
' filled, while one built with New() has the nullable ones empty. ColumnNames lazily creates and
' caches its column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUAgendamentoInfo
Inherits Info

Private _Num_Iagd as integer
Private _Descr_Iagd as String
Private _CodTVenc_Iagd as String
Private _TipoSubFreq_Iagd as Byte
''' <summary>
''' Seven of the thirteen fields are nullable: IntervaloSubFreq, DataInicio, DataFim, HoraInicio,
''' HoraFim, DataCad and DataUltimaExec. Each stays empty until its property is set.
''' </summary>
Private _IntervaloSubFreq_Iagd as Nullable(Of integer)
Private _DataInicio_Iagd as Nullable(Of Date)
Private _DataFim_Iagd as Nullable(Of Date)
Private _HoraInicio_Iagd as Nullable(Of integer)
Private _HoraFim_Iagd as Nullable(Of integer)
Private _UsrCad_Iagd as String
Private _DataCad_Iagd as Nullable(Of Date)
''' <summary>
''' AtInat_Iagd is kept as a String, with no check on its content in this class.
''' </summary>
Private _AtInat_Iagd as String
Private _DataUltimaExec_Iagd as Nullable(Of Date)

Public Sub New()
End sub

''' <summary>
''' Passes every argument through its Overridable property, so subclass setters run here. Because
''' all parameters are non-nullable, each of the seven Nullable fields ends up with a value.
''' </summary>
Public Sub New(Num_Iagd As integer, Descr_Iagd As String, CodTVenc_Iagd As String, TipoSubFreq_Iagd As Byte, IntervaloSubFreq_Iagd As integer, DataInicio_Iagd As Date, DataFim_Iagd As Date, HoraInicio_Iagd As integer, HoraFim_Iagd As integer, UsrCad_Iagd As String, DataCad_Iagd As Date, AtInat_Iagd As String, DataUltimaExec_Iagd As Date)
Me.Num_Iagd = Num_Iagd
Me.Descr_Iagd = Descr_Iagd
Me.CodTVenc_Iagd = CodTVenc_Iagd
Me.TipoSubFreq_Iagd = TipoSubFreq_Iagd
Me.IntervaloSubFreq_Iagd = IntervaloSubFreq_Iagd
Me.DataInicio_Iagd = DataInicio_Iagd
Me.DataFim_Iagd = DataFim_Iagd
Me.HoraInicio_Iagd = HoraInicio_Iagd
Me.HoraFim_Iagd = HoraFim_Iagd
Me.UsrCad_Iagd = UsrCad_Iagd
Me.DataCad_Iagd = DataCad_Iagd
Me.AtInat_Iagd = AtInat_Iagd
Me.DataUltimaExec_Iagd = DataUltimaExec_Iagd
End Sub

Public Overridable Property Num_Iagd As integer
Get
Return _Num_Iagd
End Get
Set(value As integer)
_Num_Iagd = value
End Set
End Property

Public Overridable Property Descr_Iagd As String
Get
Return _Descr_Iagd
End Get
Set(value As String)
_Descr_Iagd = value
End Set
End Property

Public Overridable Property CodTVenc_Iagd As String
Get
Return _CodTVenc_Iagd
End Get
Set(value As String)
_CodTVenc_Iagd = value
End Set
End Property

Public Overridable Property TipoSubFreq_Iagd As Byte
Get
Return _TipoSubFreq_Iagd
End Get
Set(value As Byte)
_TipoSubFreq_Iagd = value
End Set
End Property

Public Overridable Property IntervaloSubFreq_Iagd As integer
Get
' Throws InvalidOperationException when the field is empty, since .Value is read without a
' HasValue check.
Return _IntervaloSubFreq_Iagd.Value
End Get
Set(value As integer)
_IntervaloSubFreq_Iagd = value
End Set
End Property

Public Overridable Property DataInicio_Iagd As Date
Get
' Has the same rule as the other nullable-backed getters here. For example, an object from New()
' with only Num_Iagd and Descr_Iagd assigned throws on this read.
Return _DataInicio_Iagd.Value
End Get
Set(value As Date)
_DataInicio_Iagd = value
End Set
End Property

Public Overridable Property DataFim_Iagd As Date
Get
Return _DataFim_Iagd.Value
End Get
Set(value As Date)
_DataFim_Iagd = value
End Set
End Property

Public Overridable Property HoraInicio_Iagd As integer
Get
Return _HoraInicio_Iagd.Value
End Get
Set(value As integer)
_HoraInicio_Iagd = value
End Set
End Property

Public Overridable Property HoraFim_Iagd As integer
Get
Return _HoraFim_Iagd.Value
End Get
Set(value As integer)
_HoraFim_Iagd = value
End Set
End Property

Public Overridable Property UsrCad_Iagd As String
Get
Return _UsrCad_Iagd
End Get
Set(value As String)
_UsrCad_Iagd = value
End Set
End Property

Public Overridable Property DataCad_Iagd As Date
Get
Return _DataCad_Iagd.Value
End Get
Set(value As Date)
_DataCad_Iagd = value
End Set
End Property

Public Overridable Property AtInat_Iagd As String
Get
Return _AtInat_Iagd
End Get
Set(value As String)
_AtInat_Iagd = value
End Set
End Property

Public Overridable Property DataUltimaExec_Iagd As Date
Get
' DataUltimaExec_Iagd is empty after New(), so code that reads it must first make sure it has been
' assigned.
Return _DataUltimaExec_Iagd.Value
End Get
Set(value As Date)
_DataUltimaExec_Iagd = value
End Set
End Property

''' <summary>
''' Cache for ColumnNames, created on the first call.
''' </summary>
Private bug As _InfoUAUAgendamento.InfoUAUAgendamentoColumnNames
 
Public Function ColumnNames() As _InfoUAUAgendamento.InfoUAUAgendamentoColumnNames
If bug Is Nothing Then
bug = New _InfoUAUAgendamento.InfoUAUAgendamentoColumnNames()
End If
Return bug
End Function

End Class
