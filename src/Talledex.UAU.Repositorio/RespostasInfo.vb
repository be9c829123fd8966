' Holds one Respostas row, a Short number and a String description, settable one by one or through
' the two-argument constructor and exposed to COM via AutoDual; ColumnNames lazily builds and
' caches a _Respostas.RespostasColumnNames per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RespostasInfo
  Inherits Talledex.UAU.DAL.Info
  Sub New()
  End Sub

  Sub New(ByVal Num_Resp As Short, ByVal Descr_Resp As String)
    Me.Num_Resp = Num_Resp
    Me.Descr_Resp = Descr_Resp
  End Sub

  ' Properties for table: Respostas
  Public Overridable Property Num_Resp() As Short
    Get
        Return _Num_Resp
      End Get
    Set(ByVal Value As Short)
        _Num_Resp = Value
      End Set
  End Property
  Public Overridable Property Descr_Resp() As String
    Get
        Return _Descr_Resp
      End Get
    Set(ByVal Value As String)
        _Descr_Resp = Value
      End Set
  End Property

  Public Function ColumnNames() As _Respostas.RespostasColumnNames
    ' Built on the first call and reused afterwards, so repeated calls return the same reference.
    If cns Is Nothing Then
      cns = New _Respostas.RespostasColumnNames
    End If

    Return cns
  End Function

  ' Variables for table: Respostas
  Private _Num_Resp As Short
  Private _Descr_Resp As String

  Private cns As _Respostas.RespostasColumnNames
End Class
