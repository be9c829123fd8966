' A Json.NET contract resolver that decides, per instance, whether four JSON fields (nrrps, id,
' nr_nota, motivo_canc) must be present. The constructor fixes the four flags. CreateProperty then
' applies them while the serializer builds the contract for each property.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Namespace NFSe.Modelos.XTROnline.Models.ContractsResolvers
    Public Class XTROnlineContractResolver
        Inherits DefaultContractResolver

        ''' <summary>
        ''' Each flag controls one JSON name in CreateProperty, and none can change after
        ''' construction.
        ''' </summary>
        Private ReadOnly _requireNrrps As Boolean
        Private ReadOnly _requireId As Boolean
        Private ReadOnly _requireNrNota As Boolean
        Private ReadOnly _requireMotivoCanc As Boolean

        Public Sub New(Optional requireNrrps As Boolean = False, Optional requireId As Boolean = False, Optional requireNrNota As Boolean = False, Optional requireMotivoCanc As Boolean = False)
            _requireNrrps = requireNrrps
            _requireId = requireId
            _requireNrNota = requireNrNota
            _requireMotivoCanc = requireMotivoCanc
        End Sub
        ''' <summary>
        ''' Lets the base resolver build the property first, so the name tested is the final JSON
        ''' name from any JsonProperty attribute.
        ''' </summary>
        Protected Overrides Function CreateProperty(member As Reflection.MemberInfo, memberSerialization As MemberSerialization) As JsonProperty
            Dim prop = MyBase.CreateProperty(member, memberSerialization)

            ' The match is exact and case-sensitive, so the property Nr_nota is matched through
            ' its attribute name "nr_nota".
            Dim teste = prop.PropertyName
            ' quando a propriedade for nrrps, ela será required somente se o parametro passado for true
            If teste = "nrrps" Then
                ' Required.Always makes a missing or null value raise a
                ' JsonSerializationException, and Default replaces whatever the base derived. For
                ' example, New XTROnlineContractResolver(requireId:=True) makes only "id"
                ' mandatory.
                prop.Required = If(_requireNrrps, Required.Always, Required.Default)
            ElseIf teste = "id" Then
                prop.Required = If(_requireId, Required.Always, Required.Default)
            ElseIf teste = "nr_nota" Then
                prop.Required = If(_requireNrNota, Required.Always, Required.Default)
            ElseIf teste = "motivo_canc" Then
                prop.Required = If(_requireMotivoCanc, Required.Always, Required.Default)
            End If

            Return prop
        End Function
    End Class
End Namespace
