' Describes an NFTS text file as a set of fixed-layout records: NFTS holds one RegTipo1, a list of
' RegTipo4 and one RegTipo9. It derives the output file name from the RegTipo1 start date.
' RegTipo1 builds its five field layouts in its constructor.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal

<ComClass()>
Public Class NFTS
	Inherits UAU.Comp.EstruturaBase

	''' <summary>
	''' Stays Nothing until Reg01 is assigned, and getNomeArquivo reads it without a check, so Reg01
	''' must be set before the file name is requested.
	''' </summary>
	Private reg01value As RegTipo1

	Private reg04value As List(Of RegTipo4)

	Private reg09value As RegTipo9

	Public Overrides ReadOnly Property getNomeArquivo As String

		Get
			Return reg01value.DataInicio.Valor.ToString() & "_NFTS.txt"
		End Get

	End Property

#Region "Propriedades"

	Public Property Reg01 As RegTipo1
		Get
			Return reg01value
		End Get
		Set(value As RegTipo1)
			reg01value = value
		End Set
	End Property

	Public Property Reg04CList As List(Of RegTipo4)
		Get
			Return reg04value
		End Get
		Set(value As List(Of RegTipo4))
			reg04value = value
		End Set
	End Property

	Public Property Reg09 As RegTipo9
		Get
			Return reg09value
		End Get
		Set(value As RegTipo9)
			reg09value = value
		End Set
	End Property

#End Region

	Public Sub New()
	End Sub

End Class

Public Class RegTipo1
	Implements IRegistroBase

	Public Sub New()

		' The last two numbers before the field type run on without gaps (1-1, 2-4, 5-12, 13-20,
		' 21-28). Each span matches the first number after True; for example 5 to 12 covers 8.
		Tipo = New LayoutRegistro(1, "Tipo", "Tipo de registro.", True, 1, 0, 1, 1, LayoutRegistro.TipoCampo.Alfanumerico)
		VersaoArquivo = New LayoutRegistro(2, "Versão", "Indica a versão do layout a ser utilizada.", True, 3, 0, 2, 4, LayoutRegistro.TipoCampo.Alfanumerico)
		InscricaoMunicipal = New LayoutRegistro(3, "InscricaoMunicipal", "Inscrição municipal do Tomador ou Intermediário a que se refere o arquivo.", True, 8, 0, 5, 12, LayoutRegistro.TipoCampo.Alfanumerico)
		DataInicio = New LayoutRegistro(4, "DataInicio", "Data Inicial", True, 8, 0, 13, 20, LayoutRegistro.TipoCampo.Data)
		DataFinal = New LayoutRegistro(5, "DataFinal", "Data Final", True, 8, 0, 21, 28, LayoutRegistro.TipoCampo.Data)
	End Sub

#Region "Propriedades"


	Public Property Nivel As Integer Implements IRegistroBase.Nivel

	''' <summary>
	''' Defaults to "01"; Nivel has no initializer and so starts at 0.
	''' </summary>
	Public Property TipoReg As String = "01" Implements IRegistroBase.TipoReg

	Public Property Tipo As LayoutRegistro

	Public Property VersaoArquivo As LayoutRegistro

	Public Property InscricaoMunicipal As LayoutRegistro

	Public Property DataInicio As LayoutRegistro

	Public Property DataFinal As LayoutRegistro

#End Region


End Class
