' Carries one EstabelecimentosObras record for COM callers: five private fields back overridable
' properties, the full constructor sets each through its property, and ColumnNames builds its
' column-name object once and caches it. No field is nullable, so every property can be read on a
' fresh instance, returning 0, Nothing or Date.MinValue until set.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual generates a dual COM interface from the public members below.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstabelecimentosObrasInfo
	Inherits Info
	
	Private _NumEst_esob As Int16
    Private _Empresa_esob As Int16
    Private _Obra_esob As String
    Private _UsrCad_esob As String
	Private _DataCad_esob As Date

#Region " Construtores "
   
	Public Sub New()
    End Sub
	
    ''' <summary>
    ''' DataCad_esob lacks ByVal but is still passed by value, the Visual Basic default; all five
    ''' values go through the overridable setters.
    ''' </summary>
    Public Sub New(ByVal NumEst_esob As Int16, ByVal Empresa_esob As Int16, ByVal Obra_esob As String, ByVal UsrCad_esob As String, DataCad_esob As Date)
        Me.NumEst_esob = NumEst_esob
        Me.Empresa_esob = Empresa_esob
        Me.Obra_esob = Obra_esob
        Me.UsrCad_esob = UsrCad_esob
        Me.DataCad_esob = DataCad_esob
    End Sub
	
#End Region


#Region "Public Properties"

    ''' Número do Estabelecimento
    Public Overridable Property NumEst_esob() As Int16
        Get
            Return Me._NumEst_esob
        End Get
        Set(ByVal value As Int16)
            _NumEst_esob = value
        End Set
    End Property

    ''' Empresa da Obra
    Public Overridable Property Empresa_esob() As Int16
        Get
            Return Me._Empresa_esob
        End Get
        Set(ByVal value As Int16)
            _Empresa_esob = value
        End Set
    End Property

    ''' Código da Obra
    Public Overridable Property Obra_esob() As String
        Get
            Return Me._Obra_esob
        End Get
        Set(ByVal value As String)
            _Obra_esob = value
        End Set
    End Property

	''' Usuario de cadastro
    Public Overridable Property UsrCad_esob() As String
        Get
            Return Me._UsrCad_esob
        End Get
        Set(ByVal value As String)
            _UsrCad_esob = value
        End Set
    End Property

	''' Data de Cadastro
    Public Overridable Property DataCad_esob() As Date
        Get
            Return Me._DataCad_esob
        End Get
        Set(ByVal value As Date)
            _DataCad_esob = value
        End Set
    End Property

#End Region


#Region " Retornar Referencia "
		
	Public Function ColumnNames() As _EstabelecimentosObras.EstabelecimentosObrasColumnNames
		' Allocates the column-name object only when the cache is empty, then returns the same
		' instance on every later call.
		If Me.m_ColumnNames Is Nothing Then
			Me.m_ColumnNames = New _EstabelecimentosObras.EstabelecimentosObrasColumnNames()
		End If
		Return Me.m_ColumnNames
	End Function
	
    Private m_ColumnNames As _EstabelecimentosObras.EstabelecimentosObrasColumnNames
	
#End Region
	
End Class
