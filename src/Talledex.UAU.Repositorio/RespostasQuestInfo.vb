' Holds one RespostasQuest row in nine properties, filled through the nine-argument constructor or
' one by one after the empty constructor, and published to COM through an AutoDual class
' interface. All backing fields are plain value types or strings, so every property can be read on
' a new object. Numbers read 0, DataCad_Resp reads #1/1/0001# and strings read Nothing.
' ColumnNames lazily creates one _RespostasQuest.RespostasQuestColumnNames per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RespostasQuestInfo
  Inherits Talledex.UAU.DAL.Info
  Sub New()
  End Sub

  ''' <summary>
  ''' Each parameter shadows the same-named property, so the Me. prefix on every line sends the
  ''' value to the property setter instead of back into the parameter.
  ''' </summary>
  Sub New(ByVal NumPergForm_Resp As Short, ByVal NumForm_Resp As Short, ByVal Observ_Resp As String, ByVal IdentQuest_Resp As String, ByVal NumValResp_Resp As Integer, ByVal UsrCad_Resp As String, ByVal DataCad_Resp As Date, ByVal Num_Resp As Integer, ByVal Peso_Resp As Double)
    Me.NumPergForm_Resp = NumPergForm_Resp
    Me.NumForm_Resp = NumForm_Resp
    Me.Observ_Resp = Observ_Resp
    Me.IdentQuest_Resp = IdentQuest_Resp
    Me.NumValResp_Resp = NumValResp_Resp
    Me.UsrCad_Resp = UsrCad_Resp
    Me.DataCad_Resp = DataCad_Resp
    Me.Num_Resp = Num_Resp
    Me.Peso_Resp = Peso_Resp
  End Sub

  ' Properties for table: RespostasQuest
  Public Overridable Property NumPergForm_Resp() As Short
    Get
      Return _NumPergForm_Resp
    End Get
    Set(ByVal Value As Short)
      _NumPergForm_Resp = Value
    End Set
  End Property
  Public Overridable Property NumForm_Resp() As Short
    Get
      Return _NumForm_Resp
    End Get
    Set(ByVal Value As Short)
      _NumForm_Resp = Value
    End Set
  End Property
  Public Overridable Property Observ_Resp() As String
    Get
      Return _Observ_Resp
    End Get
    Set(ByVal Value As String)
      _Observ_Resp = Value
    End Set
  End Property
  Public Overridable Property IdentQuest_Resp() As String
    Get
      Return _IdentQuest_Resp
    End Get
    Set(ByVal Value As String)
      _IdentQuest_Resp = Value
    End Set
  End Property
  Public Overridable Property NumValResp_Resp() As Integer
    Get
      Return _NumValResp_Resp
    End Get
    Set(ByVal Value As Integer)
      _NumValResp_Resp = Value
    End Set
  End Property
  Public Overridable Property UsrCad_Resp() As String
    Get
      Return _UsrCad_Resp
    End Get
    Set(ByVal Value As String)
      _UsrCad_Resp = Value
    End Set
  End Property
  Public Overridable Property DataCad_Resp() As Date
    Get
      Return _DataCad_Resp
    End Get
    Set(ByVal Value As Date)
      _DataCad_Resp = Value
    End Set
  End Property
  Public Overridable Property Num_Resp() As Integer
    Get
      ' Num_Resp here is an Integer, while RespostasInfo declares a property of the same name as
      ' Short, so a value such as 40000 fits here but not there.
      Return _Num_Resp
    End Get
    Set(ByVal Value As Integer)
      _Num_Resp = Value
    End Set
  End Property
  Public Overridable Property Peso_Resp() As Double
    Get
      ' The setter stores any Double unchanged, including negative values.
      Return _Peso_Resp
    End Get
    Set(ByVal Value As Double)
      _Peso_Resp = Value
    End Set
  End Property

  Public Function ColumnNames() As _RespostasQuest.RespostasQuestColumnNames
    ' Created on the first call and kept in cnt, so later calls hand back the same object.
    If cnt Is Nothing Then
      cnt = New _RespostasQuest.RespostasQuestColumnNames
    End If

    Return cnt
  End Function

  ' Variables for table: RespostasQuest
  Private _NumPergForm_Resp As Short
  Private _NumForm_Resp As Short
  Private _Observ_Resp As String
  Private _IdentQuest_Resp As String
  Private _NumValResp_Resp As Integer
  Private _UsrCad_Resp As String
  Private _DataCad_Resp As Date
  Private _Num_Resp As Integer
  Private _Peso_Resp As Double

  Private cnt As _RespostasQuest.RespostasQuestColumnNames
End Class
