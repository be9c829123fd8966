' Holds one RevisaoInsumo row, an Integer CodRevGer_RevIns and a String CodIns_RevIns, settable
' through the two-argument constructor or individually, exposed to COM via AutoDual, with a
' per-instance cached _RevisaoInsumo.RevisaoInsumoColumnNames from ColumnNames.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoInsumoInfo
  Inherits Talledex.UAU.DAL.Info
  Sub New()
  End Sub

  Sub New(ByVal CodRevGer_RevIns As Integer, ByVal CodIns_RevIns As String)
    Me.CodRevGer_RevIns = CodRevGer_RevIns
    Me.CodIns_RevIns = CodIns_RevIns
  End Sub

  ' Properties for table: RevisaoInsumo
  Public Overridable Property CodRevGer_RevIns() As Integer
    Get
        ' CodRevGer_RevIns uses Integer, the same type as Codigo_RevGer in RevisaoGeralInfo, so
        ' values copy between them without conversion.
        Return _CodRevGer_RevIns
      End Get
    Set(ByVal Value As Integer)
        _CodRevGer_RevIns = Value
      End Set
  End Property
  Public Overridable Property CodIns_RevIns() As String
    Get
        Return _CodIns_RevIns
      End Get
    Set(ByVal Value As String)
        _CodIns_RevIns = Value
      End Set
  End Property

  Public Function ColumnNames() As _RevisaoInsumo.RevisaoInsumoColumnNames
    If cnv Is Nothing Then
      cnv = New _RevisaoInsumo.RevisaoInsumoColumnNames
    End If

    Return cnv
  End Function

  ' Variables for table: RevisaoInsumo
  Private _CodRevGer_RevIns As Integer
  Private _CodIns_RevIns As String

  Private cnv As _RevisaoInsumo.RevisaoInsumoColumnNames
End Class
