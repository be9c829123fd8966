Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronicoDocVinculados' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoDocVinculadosInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Same four-value shape as ManifestoEletronicoDocVinculadosEntInfo, but with _medv names
    ''' and a different ColumnNames type. An instance of one class cannot be passed where the
    ''' other is expected.
    ''' </summary>
    Private _Num_medv As Integer
    Private _NumMemd_medv As Integer
    ''' <summary>
    ''' Int16 limits this to -32767..32767 in practice; an Integer variable needs CShort under
    ''' Option Strict On, and out-of-range values throw OverflowException there.
    ''' </summary>
    Private _EmpresaNF_medv As Int16
    Private _NumNF_medv As Integer

#Region " Constructors "

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoDocVinculadosInfo"/> instance.
    ''' </summary>
    Public Sub New()
    End Sub 'New

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoDocVinculadosInfo"/> instance.
    ''' </summary>
    Public Sub New( _
            ByVal Num_medv As Integer, _
            ByVal NumMemd_medv As Integer, _
            ByVal EmpresaNF_medv As Int16, _
            ByVal NumNF_medv As Integer)

        ' Each assignment calls the Overridable property, so a derived override runs during
        ' construction, before the derived class's field initializers.
        Me.Num_medv = Num_medv
        Me.NumMemd_medv = NumMemd_medv
        Me.EmpresaNF_medv = EmpresaNF_medv
        Me.NumNF_medv = NumNF_medv
    End Sub 'New

#End Region

#Region " Public Properties "

    Public Overridable Property Num_medv() As Integer
        Get
            Return Me._Num_medv
        End Get
        Set(ByVal Value As Integer)
            Me._Num_medv = Value
        End Set
    End Property

    Public Overridable Property NumMemd_medv() As Integer
        Get
            Return Me._NumMemd_medv
        End Get
        Set(ByVal Value As Integer)
            Me._NumMemd_medv = Value
        End Set
    End Property

    Public Overridable Property EmpresaNF_medv() As Int16
        Get
            Return Me._EmpresaNF_medv
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaNF_medv = Value
        End Set
    End Property

    Public Overridable Property NumNF_medv() As Integer
        Get
            Return Me._NumNF_medv
        End Get
        Set(ByVal Value As Integer)
            Me._NumNF_medv = Value
        End Set
    End Property

#End Region 'Public Properties

    ''' <summary>
    ''' The column-name object is built lazily and belongs to this instance only.
    ''' </summary>
    Private _ColumnNames As _ManifestoEletronicoDocVinculados.ManifestoEletronicoDocVinculadosColumnNames

    ''' <summary>
    ''' Gets an object containing the names of the table columns.
    ''' </summary>
    ''' <remarks>
    ''' You can use this object to get a column name.
    ''' </remarks>
    Public Function ColumnNames() As _ManifestoEletronicoDocVinculados.ManifestoEletronicoDocVinculadosColumnNames

        ' The first call creates the object and every later call returns the same one, so
        ' changes made to it are seen by all callers of this instance.
        If Me._ColumnNames Is Nothing Then
            Me._ColumnNames = New _ManifestoEletronicoDocVinculados.ManifestoEletronicoDocVinculadosColumnNames()
        End If
        Return Me._ColumnNames
    End Function 'ColumnNames

End Class 'ManifestoEletronicoDocVinculadosInfo
