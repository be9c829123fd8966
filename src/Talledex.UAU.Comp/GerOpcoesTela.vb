Imports System.Collections.Concurrent
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' Saves and reads each screen layout as JSON, with one record per screen and user.
''' </summary>
Public Class GerOpcoesTela
    Implements IDisposable

	Private disposedValue As Boolean
	''' <summary>
	''' Limits serialization to the members of a declared type, so a derived or implementing object
	''' is written only with the shape that was asked for.
	''' </summary>
	Public Class InterfaceContractResolver
		Inherits DefaultContractResolver

		Private ReadOnly _interfaceTypes() As Type

		Private ReadOnly _typeToSerializeMap As ConcurrentDictionary(Of Type, Type)

		Public Sub New(ParamArray interfaceTypes() As Type)
			_interfaceTypes = interfaceTypes
			_typeToSerializeMap = New ConcurrentDictionary(Of Type, Type)()
		End Sub

		Protected Overrides Function CreateProperties(ByVal type As Type, ByVal memberSerialization As MemberSerialization) As IList(Of JsonProperty)
			' Cached per runtime type. The first listed interface type that the type can be
			' assigned to decides which members are written. If none matches, FirstOrDefault gives
			' Nothing and the type's own members are used.
			Dim serializeAs = _typeToSerializeMap.GetOrAdd(type, Function(t) If(_interfaceTypes.FirstOrDefault(Function(it) it.IsAssignableFrom(t)), t))

			Return MyBase.CreateProperties(serializeAs, memberSerialization)
		End Function
	End Class

    '' <summary>
    '' Grava as configurações de tela no banco de dados para o usuario correspondente.
    '' </summary>
    '' <typeparam name="T"></typeparam>
    '' <param name="layout">Objeto a ser serializado</param>
    '' <param name="tela">Identificador da tela que está tendo o layout salvo.</param>
    '' <param name="usuario">Usuario que solicitou gravação no banco de dados.</param>
    Public Sub GravarLayoutTela(Of T)(ByVal layout As T, ByVal tela As String, ByVal usuario As String)
        Try
            ' A new resolver is made on every call, so its per-type cache lasts only for this one
            ' serialization.
            Dim settings = New JsonSerializerSettings() With {
                .ContractResolver = New InterfaceContractResolver(GetType(T))
                }

            Dim modelo As String = JsonConvert.SerializeObject(layout, settings)
            Dim infoLayout As ConfigLayoutTelaInfo = New ConfigLayoutTelaInfo()
            Dim ObjlayoutTela As ConfigLayoutTela = New ConfigLayoutTela()
            ObjlayoutTela = ConsultarLayoutTela(tela, usuario)
            infoLayout = PreencherInfoLayoutTela(modelo, tela, usuario)
            ' EOF means no record exists for this screen and user filter, so a new row is
            ' inserted. Otherwise the existing row is updated.
            If ObjlayoutTela.DefaultView.EOF Then
                InserirLayoutTela(infoLayout)
            Else
                ' Reuses the key of the current row found by the lookup so that Alter targets that
                ' record and does not create a duplicate.
                infoLayout.Num_CfgLt = CInt(ObjlayoutTela.DefaultView.Fields("Num_CfgLt").Value)
                AlterarLayoutTela(infoLayout)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '' <summary>
    '' Preenche o objeto de registro que será persistido.
    '' </summary>
    '' <returns></returns>
    '' <param name="layoutJson">É a string json gerada para serializar o layout.</param>
    Public Function PreencherInfoLayoutTela(ByVal layoutJson As String, ByVal tela As String, ByVal usuario As String) As ConfigLayoutTelaInfo
        Dim _lin As New ConfigLayoutTelaInfo
        Try
            With _lin
                .CodTela_CfgLt = tela
                .Modelo_CfgLt = layoutJson
                If Not String.IsNullOrEmpty(usuario) Then .UsrConfig_CfgLt = usuario
            End With

            Return _lin
        Catch ex As Exception
            Throw
        End Try
    End Function

    '' <summary>
    '' Insere o registro de layout de tela.
    '' </summary>
    '' <param name="infoLayout"></param>
    Public Sub InserirLayoutTela(ByVal infoLayout As ConfigLayoutTelaInfo)
        Dim lay As ConfigLayoutTela = New ConfigLayoutTela
        Try
            lay.Insert(infoLayout)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '' <summary>
    '' Altera o registro de layout de tela.
    '' </summary>
    '' <param name="infoLayout"></param>
    Public Sub AlterarLayoutTela(ByVal infoLayout As ConfigLayoutTelaInfo)
        Dim lay As ConfigLayoutTela = New ConfigLayoutTela
        Try
            lay.Alter(infoLayout)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '' <summary>
    '' Consulta o layout salvo para determinada tela e usuario.
    '' </summary>
    '' <returns></returns>
    '' <param name="tela">Identificador da tela que está tendo o layout salvo.</param>
    '' <param name="usuario">Usuario que solicitou gravação no banco de dados.</param>
    Public Function ConsultarLayoutTela(ByVal tela As String, ByVal usuario As String) As ConfigLayoutTela
        Try
            'Consultar se o Json da tela já existe, se existir deve ser um update
            Dim ConfigLayout As New ConfigLayoutTela
            With ConfigLayout
                .Where.CodTela_CfgLt.Value = tela
                ' When usuario is null or empty, the user filter is left out, so a row for this
                ' screen matches whatever user it was saved for.
                If Not String.IsNullOrEmpty(usuario) Then
                    .Where.UsrConfig_CfgLt.Value = usuario
                End If
                .Query.Load("AND")
            End With

            Return ConfigLayout
        Catch ex As Exception
            Throw
        End Try
    End Function

    '' <summary>
    '' Consulta o layout salvo para determinada tela e usuario.
    '' </summary>
    '' <typeparam name="T"></typeparam>
    '' <param Name="tela">Identificador da tela que está tendo o layout salvo.</param>
    '' <param name="usuario">Usuario que solicitou gravação no banco de dados.</param>
    '' <returns></returns>
    Public Function ConsultarModeloLayoutTela(Of T)(ByVal tela As String, ByVal usuario As String) As T
        Try
            Dim ConfigLayout As New ConfigLayoutTela
            With ConfigLayout
                .Where.CodTela_CfgLt.Value = tela
                If Not String.IsNullOrEmpty(usuario) Then
                    .Where.UsrConfig_CfgLt.Value = usuario
                End If
                .Query.Load("AND")
            End With
            If ConfigLayout.DefaultView.EOF Then
                ' A missing record returns Nothing, which is the default value when T is a value
                ' type, and no exception is raised.
                Return Nothing
            End If

            ' Read without the resolver. Members that were not in the saved JSON keep the default
            ' values of T.
            Return JsonConvert.DeserializeObject(Of T)(CStr(ConfigLayout.DefaultView.Fields("Modelo_CfgLt").Value))
        Catch ex As Exception
            Throw
        End Try
    End Function

	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			If disposing Then
			End If
		End If
			Me.disposedValue = True
	End Sub

	' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Não mude este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
		Dispose(True)
	End Sub

End Class
