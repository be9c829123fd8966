' Carries four numbers, an entry number, a company, a manifest number and a person code for the
' contracting party, as a data object derived from Info and exposed to COM through an AutoDual
' class interface. No field is Nullable, so unset values read as zero. ColumnNames caches one
' column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes the public members part of a generated dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoContratanteInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' All four values start at zero.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_mec As Integer, ByVal EmpresaMe_mec As Short, ByVal NumMe_mec As Integer, ByVal CodPesContratante_mec As Integer)
        Me.Num_mec = Num_mec
        Me.EmpresaMe_mec = EmpresaMe_mec
        Me.NumMe_mec = NumMe_mec
        Me.CodPesContratante_mec = CodPesContratante_mec
    End Sub


    ' Public Properties

    Protected _Num_mec As Integer
    ''' <summary>
    ''' The backing fields are Protected, so derived classes can read and write the raw values
    ''' without going through the properties.
    ''' </summary>
    Public Overridable Property Num_mec() As Integer
        Get
            Return Me._Num_mec
        End Get
        Set(ByVal value As Integer)
            Me._Num_mec = value
        End Set
    End Property

    Protected _EmpresaMe_mec As Short
    Public Overridable Property EmpresaMe_mec() As Short
        Get
            Return Me._EmpresaMe_mec
        End Get
        Set(ByVal value As Short)
            Me._EmpresaMe_mec = value
        End Set
    End Property

    Protected _NumMe_mec As Integer
    Public Overridable Property NumMe_mec() As Integer
        Get
            Return Me._NumMe_mec
        End Get
        Set(ByVal value As Integer)
            Me._NumMe_mec = value
        End Set
    End Property

    Protected _CodPesContratante_mec As Integer
    Public Overridable Property CodPesContratante_mec() As Integer
        Get
            Return Me._CodPesContratante_mec
        End Get
        Set(ByVal value As Integer)
            Me._CodPesContratante_mec = value
        End Set
    End Property


    ''' <summary>
    ''' Starts as Nothing and is filled on the first ColumnNames call.
    ''' </summary>
    Private _ManifestoEletronicoContratante As _ManifestoEletronicoContratante.ManifestoEletronicoContratanteColumnNames
    Public Function ColumnNames() As _ManifestoEletronicoContratante.ManifestoEletronicoContratanteColumnNames
        ' Created only once per instance; every later call returns the same reference.
        If _ManifestoEletronicoContratante Is Nothing Then
            _ManifestoEletronicoContratante = New _ManifestoEletronicoContratante.ManifestoEletronicoContratanteColumnNames
        End If

        Return _ManifestoEletronicoContratante
    End Function

End Class
