' Turns an exception, and optionally the DataRow being processed, into plain data objects. Each
' constructor creates both lists and then fills them through AddException and AddColumnsRow.
' AddException flattens the whole InnerException chain into UAUBulkApiExceptionDetail records,
' innermost first. AddColumnsRow snapshots every column of the row into UAUBulkApiExceptionRow
' entries.
Imports System.Collections.Generic

Public Class UAUBulkApiException
  Private _Exceptions As List(Of UAUBulkApiExceptionDetail)
  Private _ColumnsRow As List(Of UAUBulkApiExceptionRow)
  ''' <summary>
  ''' With only an exception, ColumnsRow stays an empty list.
  ''' </summary>
  Public Sub New(ex As System.Exception)
    Exceptions = New List(Of UAUBulkApiExceptionDetail)
    ColumnsRow = New List(Of UAUBulkApiExceptionRow)
    AddException(ex)
  End Sub
  Public Sub New(ex As System.Exception, linha As DataRow, index As Integer)
    Exceptions = New List(Of UAUBulkApiExceptionDetail)
    ColumnsRow = New List(Of UAUBulkApiExceptionRow)
    AddException(ex)
    AddColumnsRow(linha, index)
  End Sub
  ''' <summary>
  ''' The message is wrapped in a new, never-thrown Exception, so its StackTrace is Nothing, and the
  ''' row is recorded with RowIndex 0.
  ''' </summary>
  Public Sub New(mensagem As String, linha As DataRow)
    Exceptions = New List(Of UAUBulkApiExceptionDetail)
    ColumnsRow = New List(Of UAUBulkApiExceptionRow)
    AddException(New System.Exception(mensagem))
    AddColumnsRow(linha, 0)
  End Sub
  ''' <summary>
  ''' Adds one entry per column of the row's table, in column order, each stamped with the same
  ''' index. For example, a 3-column table and index 5 give 3 entries, all with RowIndex 5.
  ''' </summary>
  Private Sub AddColumnsRow(linha As DataRow, index As Integer)
    For Each Column As DataColumn In linha.Table.Columns
      Dim Col As New UAUBulkApiExceptionRow(Column)
      Col.RowIndex = index
      ' The value is read by ordinal, which the UAUBulkApiExceptionRow constructor took from
      ' Column.Ordinal.
      Col.ColumnValue = linha(Col.ColIndex)
      ColumnsRow.Add(Col)
    Next
  End Sub
  Private Sub AddException(ex As System.Exception)
    Dim events As New List(Of System.Exception)
    events.Add(ex)
    Dim firstInnerException As System.Exception = ex.InnerException

    ' Collects outer to inner until InnerException is Nothing. For example, A wrapping B wrapping
    ' C gives events A, B, C.
    While Not firstInnerException Is Nothing
      events.Add(firstInnerException)
      firstInnerException = firstInnerException.InnerException
    End While
    ' Walking backwards stores the innermost cause first, so that example yields C, B, A.
    For index As Integer = events.Count - 1 To 0 Step -1
      Dim item As New UAUBulkApiExceptionDetail
      item.Mensage = events.Item(index).Message
      ' HResult is an Integer, widened here into the Long Number.
      item.Number = events.Item(index).HResult
      item.StackTrace = events.Item(index).StackTrace
      Exceptions.Add(item)
    Next
  End Sub

  Public Property Exceptions() As List(Of UAUBulkApiExceptionDetail)
    Get
      Return _Exceptions
    End Get

    Set(ByVal Value As List(Of UAUBulkApiExceptionDetail))
      _Exceptions = Value
    End Set
  End Property
  Public Property ColumnsRow() As List(Of UAUBulkApiExceptionRow)
    Get
      Return _ColumnsRow
    End Get

    Set(ByVal Value As List(Of UAUBulkApiExceptionRow))
      _ColumnsRow = Value
    End Set
  End Property


End Class
Public Class UAUBulkApiExceptionDetail
  Private _Mensage As String
  Private _StackTrace As String
  Private _Number As Long

  Public Property Mensage() As String
    Get
      Return _Mensage
    End Get
    Set(Value As String)
      _Mensage = Value
    End Set
  End Property

  Public Property StackTrace() As String
    Get
      Return _StackTrace
    End Get
    Set(Value As String)
      _StackTrace = Value
    End Set
  End Property

  Public Property Number() As Long
    Get
      Return _Number
    End Get
    Set(Value As Long)
      _Number = Value
    End Set
  End Property
End Class

Public Class UAUBulkApiExceptionRow
  Private _ColumnName As String
  Private _ColumnValue As Object
  ''' <summary>
  ''' Only the column metadata is fixed here; the caller sets RowIndex and ColumnValue afterwards.
  ''' </summary>
  Sub New(Column As DataColumn)
    _ColumnName = Column.ColumnName
    _ColumnType = Column.DataType
    _ColIndex = Column.Ordinal
  End Sub

  Public ReadOnly Property ColumnName As String
    Get
      Return _ColumnName
    End Get
  End Property

  Public Property ColumnValue As Object
    Get
      Return _ColumnValue
    End Get
    Set(Value As Object)
      _ColumnValue = Value
    End Set
  End Property

  Private _ColumnType As Type
  Public ReadOnly Property ColumnType() As Type
    Get
      Return _ColumnType
    End Get
  End Property

  Private _RowIndex As Integer
  Public Property RowIndex() As Integer
    Get
      Return _RowIndex
    End Get
    Set(ByVal Value As Integer)
      _RowIndex = Value
    End Set
  End Property

  Private _ColIndex As Integer
  Public ReadOnly Property ColIndex() As Integer
    Get
      Return _ColIndex
    End Get
  End Property

End Class
