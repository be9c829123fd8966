' Describes an Excel sheet for export. Coluna holds a column's header, optional comment, type,
' cell-letter address and width. Planilha holds the sheet name, the ordered list of columns and an
' ADODB recordset with the data. When a column is added without an address, Planilha generates the
' next letter address, so the order of AdicionarColuna calls decides the letters.
Imports System.Xml.Xsl
Imports System
Namespace Utilitarios.Excel

Public Class Coluna
    Private _Descricao As String
    Private _Tipo As Type
    Private _Comentario As String
    ''' <summary>
    ''' Backs the fxl property. It stays Nothing unless the four-argument constructor or fxl sets
    ''' it; AdicionarColuna fills it otherwise.
    ''' </summary>
    Private _Coluna As String
    ''' <summary>
    ''' Stays 0 unless the four-argument constructor or Width sets it.
    ''' </summary>
    Private _Width As Double

    Public Sub New(ByVal descricao As String, ByVal tipo As Type)
        Me._Descricao = descricao
        Me._Tipo = tipo
    End Sub

    ''' <summary>
    ''' Adiciona um colection a coluna
    ''' </summary>
    Public Sub New(ByVal descricao As String, ByVal comentario As String, ByVal coluna As String, ByVal width As Double)
        Me._Descricao = descricao
        Me._Comentario = comentario
        Me._Coluna = coluna
        Me._Width = width
    End Sub

    ''' <summary>
    ''' Adicona um comentario ao cabeçalho da coluna;
    ''' </summary>
    Public Sub New(ByVal descricao As String, ByVal comentario As String)
        Me.Descricao = descricao
        Me.Comentario = comentario
    End Sub

    ''' <summary>
    ''' Cabeçalho da coluna
    ''' </summary>
    Public Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal Value As String)
            _Descricao = Value
        End Set
    End Property

    ''' <summary>
    ''' Tipo do campo a ser preechido. ainda não funcional.
    ''' </summary>
    Public Property Tipo() As Type
        Get
            Return _Tipo
        End Get
        Set(ByVal Value As Type)
            _Tipo = Value
        End Set
    End Property

    ''' <summary>
    ''' Adicona um comentario ao cabeçalho da coluna;
    ''' </summary>
    Public Property Comentario() As String
        Get
            Return _Comentario
        End Get
        Set(ByVal Value As String)
            _Comentario = Value
        End Set
    End Property

    ''' <summary>
    ''' Enderaço da Coluna no Excel
    ''' </summary>
    Public Property fxl() As String
        Get
            Return _Coluna
        End Get
        Set(ByVal Value As String)
            _Coluna = Value
        End Set
    End Property

    Public Property Width() As Double
        Get
            Return _Width
        End Get
        Set(ByVal Value As Double)
            _Width = Value
        End Set
    End Property

End Class

''' <summary>
''' Planihas é tabela do Excel
''' </summary>
Public Class Planilha
    Private _Nome As String
    ''' <summary>
    ''' The 26 letters used for generated addresses; their count also decides when the prefix
    ''' changes.
    ''' </summary>
    Private _listOfLetters As List(Of String) = New List(Of String) From {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
    ''' <summary>
    ''' Index of the next letter to hand out; it goes back to 0 each time it passes Z.
    ''' </summary>
    Private generalCounter As Integer
    ''' <summary>
    ''' Letter placed before the generated letter once the first 26 addresses are used; it is empty
    ''' until then.
    ''' </summary>
    Private fixedPrefix As String = String.Empty
    Private _colunas As New List(Of Coluna)
    Private _Dados As UAUADODB.Recordset

    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal Value As String)
            _Nome = Value
        End Set
    End Property

    ''' <summary>
    ''' Campos da tabela
    ''' </summary>
    Public ReadOnly Property Colunas() As List(Of Coluna)
        Get
            Return _colunas
        End Get
    End Property

    ''' <summary>
    ''' Adiciona uma coluna a Planilha
    ''' </summary>
    Public Sub AdicionarColuna(ByVal coluna As Coluna)
        Try
            ' In Visual Basic, comparing a Nothing string with "" gives True, so columns built
            ' without an address also get a generated one here.
            If coluna.fxl = "" Then
                coluna.fxl = GetColumnPosition()
            End If
            _colunas.Add(coluna)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Property Dados() As UAUADODB.Recordset
        Get
            Return _Dados
        End Get
        Set(ByVal Value As UAUADODB.Recordset)
            _Dados = Value
        End Set
    End Property

    ''' <summary>
    ''' Generates addresses in sequence: A through Z, then AA through AZ, then BA, and so on.
    ''' Columns that come with their own fxl do not move generalCounter, but they are counted in
    ''' _colunas.Count, which sets the prefix.
    ''' </summary>
    Private Function GetColumnPosition() As String
        Dim tc As String = String.Empty
        Try
            ' Example: after 26 generated columns, generalCounter is 26 and _colunas.Count is 26.
            ' Floor(26/26)-1 = 0 picks "A", the counter resets, and the 27th column gets "AA". At
            ' the 53rd column the count is 52, so floor(2)-1 = 1 picks "B", giving "BA".
            If generalCounter > _listOfLetters.Count - 1 Then
                Me.fixedPrefix = _listOfLetters(CInt(Math.Floor(_colunas.Count / _listOfLetters.Count) - 1))
                generalCounter = 0
            End If
            tc = Me.fixedPrefix & _listOfLetters(generalCounter)
            generalCounter += 1
            Return tc
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class

End Namespace
