' Carries four numbers, an entry number, a company, a manifest number and a person code for the
' driver, as a data object derived from Info and exposed to COM through an AutoDual class
' interface. No field is Nullable, so unset values read as zero. ColumnNames caches one
' column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual generates a dual COM interface from the public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoCondutoresInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' All four values start at zero.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Each argument goes through its Overridable property, so derived overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Num_mec As Integer, ByVal EmpresaMe_mec As Short, ByVal NumMe_mec As Integer, ByVal CodPesCondutor_mec As Integer)
        Me.Num_mec = Num_mec
        Me.EmpresaMe_mec = EmpresaMe_mec
        Me.NumMe_mec = NumMe_mec
        Me.CodPesCondutor_mec = CodPesCondutor_mec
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

    Private _CodPesCondutor_mec As Integer
    ''' <summary>
    ''' A plain Integer that reads as zero until set.
    ''' </summary>
    Public Overridable Property CodPesCondutor_mec() As Integer
        Get
            Return Me._CodPesCondutor_mec
        End Get
        Set(ByVal value As Integer)
            Me._CodPesCondutor_mec = value
        End Set
    End Property


    Private _ManifestoEletronicoCondutores As _ManifestoEletronicoCondutores.ManifestoEletronicoCondutoresColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _ManifestoEletronicoCondutores.ManifestoEletronicoCondutoresColumnNames
        ' Builds the column-names object on the first call only; later calls return the same
        ' reference.
        If _ManifestoEletronicoCondutores Is Nothing Then
            _ManifestoEletronicoCondutores = New _ManifestoEletronicoCondutores.ManifestoEletronicoCondutoresColumnNames
        End If

        Return _ManifestoEletronicoCondutores
    End Function

End Class
