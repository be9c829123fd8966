' Holds six values of one record in a mutable, COM-visible object, with Overridable properties
' over Protected fields and a lazily created column-name object. Every field is a plain value or a
' String, so a fresh object from the parameterless constructor reads 0, Nothing or Date.MinValue
' and never throws.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoServicosUFInfo
	Inherits Info

#Region "Atributos"

    Protected _ID_acsuf as integer
    Protected _CodServ_acsuf as String
    Protected _UF_acsuf as String
    ''' <summary>
    ''' EmAcordo_acsuf is a byte, so 0 to 255 fit and anything larger overflows on conversion.
    ''' </summary>
    Protected _EmAcordo_acsuf as byte
    Protected _Usr_acsuf as String
    ''' <summary>
    ''' Data_acsuf is kept exactly as passed; this class does no current-time stamping.
    ''' </summary>
    Protected _Data_acsuf as Date

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Assigns through the properties in parameter order, letting derived overrides run during
	''' construction.
	''' </summary>
	Public Sub New (ID_acsuf As integer,CodServ_acsuf As String,UF_acsuf As String,EmAcordo_acsuf As byte,Usr_acsuf As String,Data_acsuf As Date)
		Me.ID_acsuf = ID_acsuf
		Me.CodServ_acsuf = CodServ_acsuf
		Me.UF_acsuf = UF_acsuf
		Me.EmAcordo_acsuf = EmAcordo_acsuf
		Me.Usr_acsuf = Usr_acsuf
		Me.Data_acsuf = Data_acsuf
	End Sub

#End Region
#Region "Propriedades"

    Public Overridable Property ID_acsuf() As integer
        Get
            return _ID_acsuf
        End Get
        Set
            _ID_acsuf = value
        End Set
    End Property

    Public Overridable Property CodServ_acsuf() As String
        Get
            return _CodServ_acsuf
        End Get
        Set
            _CodServ_acsuf = value
        End Set
    End Property

    Public Overridable Property UF_acsuf() As String
        Get
            return _UF_acsuf
        End Get
        Set
            _UF_acsuf = value
        End Set
    End Property

    Public Overridable Property EmAcordo_acsuf() As byte
        Get
            return _EmAcordo_acsuf
        End Get
        Set
            _EmAcordo_acsuf = value
        End Set
    End Property

    Public Overridable Property Usr_acsuf() As String
        Get
            return _Usr_acsuf
        End Get
        Set
            _Usr_acsuf = value
        End Set
    End Property

    Public Overridable Property Data_acsuf() As Date
        Get
            return _Data_acsuf
        End Get
        Set
            _Data_acsuf = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativoServicosUF.AcordoCorporativoServicosUFColumnNames
	''' <summary>
	''' Returns the same column-name object on every call after the first for this instance.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativoServicosUF.AcordoCorporativoServicosUFColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativoServicosUF.AcordoCorporativoServicosUFColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
