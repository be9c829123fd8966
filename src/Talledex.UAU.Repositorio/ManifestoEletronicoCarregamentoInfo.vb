' Carries four numbers, an entry number, a company, a manifest number and a city number, as a data
' object derived from Info and exposed to COM through an AutoDual class interface. No field is
' Nullable, so unset values read as zero. ColumnNames caches one column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes the public members part of a generated dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoCarregamentoInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' All four values start at zero.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_mec As Integer, ByVal EmpresaMe_mec As Short, ByVal NumMe_mec As Integer, ByVal NumCid_mec As Integer)
        Me.Num_mec = Num_mec
        Me.EmpresaMe_mec = EmpresaMe_mec
        Me.NumMe_mec = NumMe_mec
        Me.NumCid_mec = NumCid_mec
    End Sub


    ' Public Properties

    Private _Num_mec As Integer
    ''' <summary>
    ''' Private backing fields: subclasses reach the values only through the properties.
    ''' </summary>
    Public Overridable Property Num_mec() As Integer
        Get
            Return Me._Num_mec
        End Get
        Set(ByVal value As Integer)
            Me._Num_mec = value
        End Set
    End Property

    Private _EmpresaMe_mec As Short
    ''' <summary>
    ''' A Short, narrower than the Integer numbers beside it.
    ''' </summary>
    Public Overridable Property EmpresaMe_mec() As Short
        Get
            Return Me._EmpresaMe_mec
        End Get
        Set(ByVal value As Short)
            Me._EmpresaMe_mec = value
        End Set
    End Property

    Private _NumMe_mec As Integer
    Public Overridable Property NumMe_mec() As Integer
        Get
            Return Me._NumMe_mec
        End Get
        Set(ByVal value As Integer)
            Me._NumMe_mec = value
        End Set
    End Property

    Private _NumCid_mec As Integer
    Public Overridable Property NumCid_mec() As Integer
        Get
            Return Me._NumCid_mec
        End Get
        Set(ByVal value As Integer)
            Me._NumCid_mec = value
        End Set
    End Property


    Private _ManifestoEletronicoCarregamento As _ManifestoEletronicoCarregamento.ManifestoEletronicoCarregamentoColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _ManifestoEletronicoCarregamento.ManifestoEletronicoCarregamentoColumnNames
        ' Created on the first call and reused on every later call on the same instance.
        If _ManifestoEletronicoCarregamento Is Nothing Then
            _ManifestoEletronicoCarregamento = New _ManifestoEletronicoCarregamento.ManifestoEletronicoCarregamentoColumnNames
        End If

        Return _ManifestoEletronicoCarregamento
    End Function

End Class
