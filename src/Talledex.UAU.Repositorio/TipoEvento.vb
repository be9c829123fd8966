' Gives callers one catalogue of eSocial event types, where each entry is read as a fresh object
' carrying a code and a description. TipoEvento keeps one EnEventosEsocial in a shared field and
' hands it out in two ways: a shared property for .NET callers and an instance property for COM
' callers. Both check the field and create the object if it is still Nothing. Every TipoEvento
' constructor replaces that shared object, so references taken before a construction stop matching
' the current one, though they still return the same values. EnEventosEsocial holds no fields, and
' each of its getters builds its result from two fixed literals, grouped in regions by event
' category.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

''' <summary>
''' Offers the event list both as a shared property and as an instance property for COM.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoEvento
	Inherits _TipoEvento

#Region " Enumerável "

	''' <summary>
	''' Shared by all instances, and both enumerator properties below hand out this one object.
	''' </summary>
	Private Shared _EnEventosEsocial As EnEventosEsocial

	''' <summary>
	''' Runs on every instantiation, including each time a COM client creates the object, and
	''' overwrites the shared field unconditionally. The lazy checks in the properties therefore
	''' only create an object while no TipoEvento has been built yet. Because EnEventosEsocial has
	''' no fields, the swap changes only reference identity: an object read before the swap still
	''' yields the same codes and descriptions.
	''' </summary>
	Public Sub New()
		_EnEventosEsocial = New EnEventosEsocial
	End Sub

	''' <summary>
	''' Created on the first read while still Nothing, and every later read returns the same
	''' shared object.
	''' </summary>
	Public Shared ReadOnly Property EnumeradorEventosEsocial() As EnEventosEsocial
		Get
			' With no TipoEvento constructed yet, the first read creates the object and later
			' reads return it until a constructor replaces it. For example, reading this property
			' and then EnumeradorEventosEsocialCOM with no construction in between gives the same
			' reference.
			If _EnEventosEsocial Is Nothing Then _EnEventosEsocial = New EnEventosEsocial
			Return _EnEventosEsocial
		End Get
	End Property

	''' <summary>
	''' COM does not expose shared members, so COM clients reach the same shared object through
	''' this instance property.
	''' </summary>
	Public ReadOnly Property EnumeradorEventosEsocialCOM As EnEventosEsocial
		Get
			' The instance used for this call has already run its constructor, which set the
			' shared field. This returns whichever object the most recent construction stored,
			' which may have been made by another instance.
			If _EnEventosEsocial Is Nothing Then _EnEventosEsocial = New EnEventosEsocial
			Return _EnEventosEsocial
		End Get
	End Property

#End Region

End Class

''' <summary>
''' Each getter builds a new object on every read, so two reads are never the same reference and
''' must be compared by code. With AutoDual, adding new properties at the end keeps the COM
''' slots of the existing ones.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EnEventosEsocial

#Region "Eventos iniciais"

    ''' <summary>
    ''' Codes are written without a hyphen and always equal the property name, so S1000 carries
    ''' "S1000".
    ''' </summary>
    Public ReadOnly Property S1000 As EnumeradorBaseCodigoString
        Get
            ' The first argument is the code and the second the description. Editing a literal
            ' here changes it for every caller at once, since nothing else in this class stores
            ' these values.
            Return New EnumeradorBaseCodigoString("S1000", "Informações do empregador/contribuinte")
        End Get
    End Property

    Public ReadOnly Property S1005 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1005", "Tabela de estabelecimentos e obras")
        End Get
    End Property

    Public ReadOnly Property S1010 As EnumeradorBaseCodigoString
        Get
            ' Like every getter in this class, it allocates a new object per read, so a loop that
            ' reads the property repeatedly creates one object per iteration. Reading it once into
            ' a local avoids that.
            Return New EnumeradorBaseCodigoString("S1010", "Tabela de rubricas")
        End Get
    End Property

    Public ReadOnly Property S1020 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1020", "Tabela de lotações tributárias")
        End Get
    End Property

    Public ReadOnly Property S1030 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1030", "Tabela de cargos/empregos públicos")
        End Get
    End Property

    Public ReadOnly Property S1040 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1040", "Tabela de funções/Cargos em comissão")
        End Get
    End Property

    Public ReadOnly Property S1050 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1050", "Tabela de horários/turnos de trabalho")
        End Get
    End Property

    Public ReadOnly Property S1060 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1060", "Tabela de ambientes de trabalho")
        End Get
    End Property

    Public ReadOnly Property S1070 As EnumeradorBaseCodigoString
        Get
            ' The description can contain a slash, as here with "administrativos/judiciais", so
            ' code that splits descriptions on "/" would break them apart.
            Return New EnumeradorBaseCodigoString("S1070", "Tabela de processos administrativos/judiciais")
        End Get
    End Property

    Public ReadOnly Property S1080 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1080", "Tabela de operadores portuários")
        End Get
    End Property

#End Region

#Region " Eventos periódicos "

    ''' <summary>
    ''' Periodic events S1200 to S1299; S1298 reopens the period and S1299 closes it.
    ''' </summary>
    Public ReadOnly Property S1200 As EnumeradorBaseCodigoString
        Get
            ' Periodic codes skip numbers (S1200, S1202, S1210, S1250 and so on), so a property
            ' cannot be found by incrementing a code. Each supported event needs its own property.
            Return New EnumeradorBaseCodigoString("S1200", "Remuneração do trabalhador")
        End Get
    End Property

    Public ReadOnly Property S1202 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1202", "Remuneração de servidor vinculado ao regime próprio de previd. social")
        End Get
    End Property

    Public ReadOnly Property S1210 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1210", "Pagamentos de rendimentos do trabalho")
        End Get
    End Property

    Public ReadOnly Property S1250 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1250", "Aquisição de produção rural")
        End Get
    End Property

    Public ReadOnly Property S1260 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1260", "Comercialização da produção rural pessoa física")
        End Get
    End Property

    Public ReadOnly Property S1270 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1270", "Contratação de trabalhadores avulsos não portuários")
        End Get
    End Property

    Public ReadOnly Property S1280 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1280", "Informações complementares aos eventos periódicos")
        End Get
    End Property

    Public ReadOnly Property S1295 As EnumeradorBaseCodigoString
        Get
            ' S1295 asks for totalization in contingency. Its code falls between S1280 and S1298,
            ' which keeps the region in ascending order.
            Return New EnumeradorBaseCodigoString("S1295", "Solicitação de totalização para pagamento em contingência")
        End Get
    End Property

    Public ReadOnly Property S1298 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1298", "Reabertura dos eventos periódicos")
        End Get
    End Property

    Public ReadOnly Property S1299 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S1299", "Fechamento dos eventos periódicos")
        End Get
    End Property

#End Region

#Region " Eventos não periódicos "

    Public ReadOnly Property S1300 As EnumeradorBaseCodigoString
        Get
            ' S1300 is the only member of the non-periodic region, so a new non-periodic event
            ' belongs here to keep the grouping by category.
            Return New EnumeradorBaseCodigoString("S1300", "Contribuição sindical patronal")
        End Get
    End Property

#End Region

#Region " Eventos tabelas "

    ''' <summary>
    ''' Worker events S2100 to S2501, kept in ascending code order.
    ''' </summary>
    Public ReadOnly Property S2100 As EnumeradorBaseCodigoString
        Get
            ' The descriptions of S2100 and S2200 both begin with "Cadastramento inicial do
            ' vínculo". Matching on a description prefix would confuse the two, while their code
            ' strings differ.
            Return New EnumeradorBaseCodigoString("S2100", "Cadastramento inicial do vínculo")
        End Get
    End Property

    Public ReadOnly Property S2190 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2190", "Registro preliminar de trabalhador")
        End Get
    End Property

    Public ReadOnly Property S2200 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2200", "Cadastramento inicial do vínculo e admissão/ingresso de trabalhador")
        End Get
    End Property

    Public ReadOnly Property S2205 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2205", "Alteração de dados cadastrais do trabalhador")
        End Get
    End Property

    Public ReadOnly Property S2206 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2206", "Alteração de contrato de trabalho/relação estatutária")
        End Get
    End Property

    Public ReadOnly Property S2210 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2210", "Comunicação de acidente de trabalho")
        End Get
    End Property

    Public ReadOnly Property S2220 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2220", "Monitoramento da saúde do trabalhador")
        End Get
    End Property

    Public ReadOnly Property S2230 As EnumeradorBaseCodigoString
        Get
            ' The description is a single phrase with no slash or dash separator, unlike
            ' neighbours such as S2240.
            Return New EnumeradorBaseCodigoString("S2230", "Afastamento temporário")
        End Get
    End Property

    Public ReadOnly Property S2240 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2240", "Condições ambientais do trabalho - agentes nocivos")
        End Get
    End Property

    Public ReadOnly Property S2241 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2241", "Insalubridade, periculosidade e aposentadoria especial")
        End Get
    End Property

    Public ReadOnly Property S2250 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2250", "Aviso prévio")
        End Get
    End Property

    Public ReadOnly Property S2298 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2298", "Reintegração/Outros provimentos")
        End Get
    End Property

    Public ReadOnly Property S2299 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2299", "Desligamento")
        End Get
    End Property

    Public ReadOnly Property S2300 As EnumeradorBaseCodigoString
        Get
            ' S2300, S2306 and S2399 form the start, change and end of the "Trabalhador sem
            ' vínculo" case. Their descriptions share that prefix and differ after the dash.
            Return New EnumeradorBaseCodigoString("S2300", "Trabalhador sem vínculo - Início")
        End Get
    End Property

    Public ReadOnly Property S2306 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2306", "Trabalhador sem vínculo - Alteração contratual")
        End Get
    End Property

    Public ReadOnly Property S2399 As EnumeradorBaseCodigoString
        Get
            ' S2399 ends a worker without a link, while S2299 above holds "Desligamento" for the
            ' linked case. The two are separate codes, so a caller picks one by the worker's kind.
            Return New EnumeradorBaseCodigoString("S2399", "Trabalhador sem vínculo - Término")
        End Get
    End Property

    Public ReadOnly Property S2500 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S2500", "Processo Trabalhista")
        End Get
    End Property

    Public ReadOnly Property S2501 As EnumeradorBaseCodigoString
        Get
            ' The words "Processo Trabalhista" also appear in the descriptions of S2500, S3500 and
            ' S5501, so a search on those words returns four entries across three regions.
            Return New EnumeradorBaseCodigoString("S2501", "Informações de Tributos Decorrentes de Processo Trabalhista")
        End Get
    End Property

#End Region

#Region " Eventos exclusão "

    ''' <summary>
    ''' S3000 and S3500 both describe exclusions, and S3500 is the one for lawsuit events.
    ''' </summary>
    Public ReadOnly Property S3000 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S3000", "Exclusão de eventos")
        End Get
    End Property

    Public ReadOnly Property S3500 As EnumeradorBaseCodigoString
        Get
            ' The code differs from S3000 only by its number, and the description adds " -
            ' Processo Trabalhista" after the text S3000 uses, with a capital E in "Eventos".
            Return New EnumeradorBaseCodigoString("S3500", "Exclusão de Eventos - Processo Trabalhista")
        End Get
    End Property

#End Region

#Region " Eventos de totalização - não periódicos "

    ''' <summary>
    ''' S4000 is the only request in this group.
    ''' </summary>
    Public ReadOnly Property S4000 As EnumeradorBaseCodigoString
        Get
            ' S4000 sits in a region of its own, apart from the periodic totalization codes that
            ' start at S5001.
            Return New EnumeradorBaseCodigoString("S4000", "Solicitação de totalização de bases e contribuições")
        End Get
    End Property

#End Region

#Region " Eventos de totalização - periódicos "

    ''' <summary>
    ''' Codes S5001 to S5501, in ascending order like the other groups.
    ''' </summary>
    Public ReadOnly Property S5001 As EnumeradorBaseCodigoString
        Get
            ' The per-worker codes S5001 to S5003 pair with the per-contributor codes S5011 to
            ' S5013, which cover the same topics ten codes higher. For example, S5002 holds
            ' per-worker income tax withheld at source and S5012 the version consolidated by
            ' contributor.
            Return New EnumeradorBaseCodigoString("S5001", "Informações das contribuições sociais por trabalhador")
        End Get
    End Property

    Public ReadOnly Property S5002 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S5002", "Imposto de renda retido na fonte")
        End Get
    End Property

    Public ReadOnly Property S5003 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S5003", "Informações do FGTS por trabalhador")
        End Get
    End Property

    Public ReadOnly Property S5011 As EnumeradorBaseCodigoString
        Get
            ' S5011 consolidates by contributor what S5001 reports per worker, which follows the
            ' plus-ten pairing.
            Return New EnumeradorBaseCodigoString("S5011", "Informações das contribuições sociais consolidadas por contribuinte")
        End Get
    End Property

    Public ReadOnly Property S5012 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S5012", "Imposto de Renda Retido na Fonte Consolidado por Contribuinte ")
        End Get
    End Property

    Public ReadOnly Property S5013 As EnumeradorBaseCodigoString
        Get
            Return New EnumeradorBaseCodigoString("S5013", "Informações do FGTS consolidadas por contribuinte")
        End Get
    End Property

    Public ReadOnly Property S5501 As EnumeradorBaseCodigoString
        Get
            ' S5501 has no per-worker partner in this region, unlike S5011 to S5013. Its
            ' description ties it to the lawsuit codes S2500 and S2501.
            Return New EnumeradorBaseCodigoString("S5501", "Informações Consolidadas de Tributos Decorrentes de Processo Trabalhista")
        End Get
    End Property

#End Region

#Region " Eventos de totalização para destinatários "

    ''' <summary>
    ''' S8299 is the only code in the 8000 range here.
    ''' </summary>
    Public ReadOnly Property S8299 As EnumeradorBaseCodigoString
        Get
            ' S8299 is the highest code in the class, and codes rise from S1000 onward. Placing a
            ' new code by its number keeps that order, but under AutoDual a property inserted
            ' before this one moves the COM slots of every property after it.
            Return New EnumeradorBaseCodigoString("S8299", "Baixa judicial do vínculo")
        End Get
    End Property

#End Region

End Class
