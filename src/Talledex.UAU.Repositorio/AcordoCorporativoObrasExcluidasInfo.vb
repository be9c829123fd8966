' Stores five values of one record in a mutable, COM-visible object, each behind an Overridable
' property, with a column-name object cached per instance. Its fields are Private, so derived
' classes must go through the properties. None of the fields is nullable, so unset values read as
' 0, Nothing or Date.MinValue.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoObrasExcluidasInfo
	Inherits Info

#Region "Atributos"

    private _NumAc_acoe as integer
    private _Obra_acoe as String
    ''' <summary>
    ''' Empresa_acoe is a short, covering -32768 to 32767. A wider value such as 40000 throws
    ''' OverflowException on conversion.
    ''' </summary>
    private _Empresa_acoe as short
    private _DataCad_acoe as Date
    private _UsrCad_acoe as String

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Routes every argument through the properties, so an override in a derived class runs during
	''' base construction.
	''' </summary>
	Public Sub New (NumAc_acoe As integer,Obra_acoe As String,Empresa_acoe As short,DataCad_acoe As Date,UsrCad_acoe As String)
		Me.NumAc_acoe = NumAc_acoe
		Me.Obra_acoe = Obra_acoe
		Me.Empresa_acoe = Empresa_acoe
		Me.DataCad_acoe = DataCad_acoe
		Me.UsrCad_acoe = UsrCad_acoe
	End Sub

#End Region
#Region "Propriedades"

    Public Overridable Property NumAc_acoe() As integer
        Get
            return _NumAc_acoe
        End Get
        Set
            _NumAc_acoe = value
        End Set
    End Property

    Public Overridable Property Obra_acoe() As String
        Get
            return _Obra_acoe
        End Get
        Set
            _Obra_acoe = value
        End Set
    End Property

    Public Overridable Property Empresa_acoe() As short
        Get
            return _Empresa_acoe
        End Get
        Set
            _Empresa_acoe = value
        End Set
    End Property

    Public Overridable Property DataCad_acoe() As Date
        Get
            return _DataCad_acoe
        End Get
        Set
            _DataCad_acoe = value
        End Set
    End Property

    Public Overridable Property UsrCad_acoe() As String
        Get
            return _UsrCad_acoe
        End Get
        Set
            _UsrCad_acoe = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativoObrasExcluidas.AcordoCorporativoObrasExcluidasColumnNames
	''' <summary>
	''' Lazily creates one column-name object per instance and returns it on every later call.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativoObrasExcluidas.AcordoCorporativoObrasExcluidasColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativoObrasExcluidas.AcordoCorporativoObrasExcluidasColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
