' Holds one predominant-product record of a manifest as a mutable object, with one protected field
' and one Overridable property per column. It can be created empty or filled through the
' six-argument constructor, and ColumnNames lazily creates and then caches a column-name object.
Option Strict On
Option Explicit On

''' <summary>
''' Data object class that maps the 'ManifestoEletronicoProdPredominantes' table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoProdPredominanteInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected, so derived classes can reach these fields directly. None of them is nullable, so
    ''' every property can be read on an unset instance: numbers read as 0 and the string reads as
    ''' Nothing.
    ''' </summary>
    Protected _EmpresaMe_mepp As Int16
    Protected _NumMe_mepp As Integer
    Protected _NumNF_mepp As Integer
    Protected _TipoNF_mepp As Byte
    Protected _NumItem_mepp As Int16
    Protected _TpCarga_mepp As String

#Region " Constructors "

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoProdPredominanteInfo"/> instance.
    ''' </summary>
    Public Sub New()
    End Sub 'New

    ''' <summary>
    ''' Creates a new <see cref="ManifestoEletronicoProdPredominanteInfo"/> instance.
    ''' </summary>
    Public Sub New( _
            ByVal EmpresaMe_mepp As Int16, _
            ByVal NumMe_mepp As Integer, _
            ByVal NumNF_mepp As Integer, _
            ByVal TipoNF_mepp As Byte, _
            ByVal NumItem_mepp As Int16, _
            ByVal TpCarga_mepp As String)

        ' Me. is needed here because the parameters share the property names, and each line runs
        ' an Overridable setter.
        Me.EmpresaMe_mepp = EmpresaMe_mepp
        Me.NumMe_mepp = NumMe_mepp
        Me.NumNF_mepp = NumNF_mepp
        Me.TipoNF_mepp = TipoNF_mepp
        Me.NumItem_mepp = NumItem_mepp
        Me.TpCarga_mepp = TpCarga_mepp
    End Sub 'New

#End Region

#Region " Public Properties "

    Public Overridable Property EmpresaMe_mepp() As Int16
        Get
            Return Me._EmpresaMe_mepp
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaMe_mepp = Value
        End Set
    End Property

    Public Overridable Property NumMe_mepp() As Integer
        Get
            Return Me._NumMe_mepp
        End Get
        Set(ByVal Value As Integer)
            Me._NumMe_mepp = Value
        End Set
    End Property

    Public Overridable Property NumNF_mepp() As Integer
        Get
            Return Me._NumNF_mepp
        End Get
        Set(ByVal Value As Integer)
            Me._NumNF_mepp = Value
        End Set
    End Property

    Public Overridable Property TipoNF_mepp() As Byte
        Get
            Return Me._TipoNF_mepp
        End Get
        Set(ByVal Value As Byte)
            Me._TipoNF_mepp = Value
        End Set
    End Property

    Public Overridable Property NumItem_mepp() As Int16
        Get
            Return Me._NumItem_mepp
        End Get
        Set(ByVal Value As Int16)
            Me._NumItem_mepp = Value
        End Set
    End Property

    Public Overridable Property TpCarga_mepp() As String
        Get
            Return Me._TpCarga_mepp
        End Get
        Set(ByVal Value As String)
            Me._TpCarga_mepp = Value
        End Set
    End Property

#End Region 'Public Properties

    ''' <summary>
    ''' This stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private _ColumnNames As _ManifestoEletronicoProdPredominante.ManifestoEletronicoProdPredominanteColumnNames

    ''' <summary>
    ''' Gets an object containing the names of the table columns.
    ''' </summary>
    ''' <remarks>
    ''' You can use this object to get a column name.
    ''' </remarks>
    Public Function ColumnNames() As _ManifestoEletronicoProdPredominante.ManifestoEletronicoProdPredominanteColumnNames

        ' The object is built only on the first call, and later calls return the cached instance.
        If Me._ColumnNames Is Nothing Then
            Me._ColumnNames = New _ManifestoEletronicoProdPredominante.ManifestoEletronicoProdPredominanteColumnNames()
        End If
        Return Me._ColumnNames
    End Function 'ColumnNames

End Class 'ManifestoEletronicoProdPredominanteInfo
