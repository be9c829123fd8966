' Carries four values, a number and three dates, as a data object derived from Info and exposed to
' COM through an AutoDual class interface. DataEnvio_loevtr and DataRecepcao_loevtr use Nullable
' fields whose getters throw until set. ColumnNames caches one column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes the public members part of a generated dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LoteManifestoEletronicoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' Leaves DataEnvio_loevtr and DataRecepcao_loevtr empty, so reading either throws
        ' InvalidOperationException until it is assigned.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Sets each value through its Overridable property, so both Nullable dates hold values
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal NumLote_loevtr As Integer, ByVal DataGeracao_loevtr As Date, ByVal DataEnvio_loevtr As Date, ByVal DataRecepcao_loevtr As Date)
        Me.NumLote_loevtr = NumLote_loevtr
        Me.DataGeracao_loevtr = DataGeracao_loevtr
        Me.DataEnvio_loevtr = DataEnvio_loevtr
        Me.DataRecepcao_loevtr = DataRecepcao_loevtr
    End Sub


    ' Public Properties

    Private _NumLote_loevtr As Integer
    Public Overridable Property NumLote_loevtr() As Integer
        Get
            Return Me._NumLote_loevtr
        End Get
        Set(ByVal value As Integer)
            Me._NumLote_loevtr = value
        End Set
    End Property

    Private _DataGeracao_loevtr As Date
    ''' <summary>
    ''' A plain Date that reads as Date.MinValue when unset.
    ''' </summary>
    Public Overridable Property DataGeracao_loevtr() As Date
        Get
            Return Me._DataGeracao_loevtr
        End Get
        Set(ByVal value As Date)
            Me._DataGeracao_loevtr = value
        End Set
    End Property

    Private _DataEnvio_loevtr As System.Nullable(Of Date)
    ''' <summary>
    ''' The getter reads .Value and throws while unset; once assigned, the field cannot be emptied
    ''' through this property.
    ''' </summary>
    Public Overridable Property DataEnvio_loevtr() As Date
        Get
            Return Me._DataEnvio_loevtr.Value
        End Get
        Set(ByVal value As Date)
            Me._DataEnvio_loevtr = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Private _DataRecepcao_loevtr As System.Nullable(Of Date)
    Public Overridable Property DataRecepcao_loevtr() As Date
        Get
            Return Me._DataRecepcao_loevtr.Value
        End Get
        Set(ByVal value As Date)
            Me._DataRecepcao_loevtr = New System.Nullable(Of Date)(value)
        End Set
    End Property


    Private _LoteManifestoEletronico As _LoteManifestoEletronico.LoteManifestoEletronicoColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _LoteManifestoEletronico.LoteManifestoEletronicoColumnNames
        ' Builds the column-names object on the first call only; later calls return that same
        ' reference.
        If _LoteManifestoEletronico Is Nothing Then
            _LoteManifestoEletronico = New _LoteManifestoEletronico.LoteManifestoEletronicoColumnNames
        End If

        Return _LoteManifestoEletronico
    End Function

End Class
