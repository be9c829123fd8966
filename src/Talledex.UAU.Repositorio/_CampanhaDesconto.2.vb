' Exposes string-typed accessors over the CampanhaDesconto entity's typed columns, where a
' database null is read as an empty string and an empty string is written back as null. It also
' builds the ADO insert, update and delete commands that persist a row. Insert and update share
' CreateParameters, which appends one parameter per column with Num_cd last; delete sends only
' Num_cd. Where, Aggregate and Joins each create their object on first access and reuse it
' afterwards. Item moves the row cursor by rewinding and stepping forward, and the validation
' routines gather every missing required field before throwing once.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

#Region "_CampanhaDesconto Class"
'''<summary>
'''This class is the customized ADO .NET Entity implementation for the CampanhaDesconto table.
'''</summary>
Partial Public MustInherit Class _CampanhaDesconto
      Inherits SqlClientEntity


#Region "Query Logic"

#Region "String Property Definitions"

    ''' <summary>
    ''' The getter returns String.Empty for a null column and otherwise formats the stored date
    ''' through GetDateTimeAsString. The setter turns String.Empty into a null column and otherwise
    ''' parses the text with SetDateTimeAsString, assigning it through the typed property. Because
    ''' empty text maps to null in both directions, a read of a null column followed by a write of
    ''' the same text leaves it null. The other s_ properties below follow this same pattern with
    ''' other converters.
    ''' </summary>
    Public Overridable Property s_DataInicioVenda_cd() As String
        Get
            If IsColumnNull("DataInicioVenda_cd") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataInicioVenda_cd, "DataInicioVenda_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also clears the column. Text made only of spaces is not empty and goes to the
            ' parser.
            If String.Empty = Value Then
                SetColumnNull("DataInicioVenda_cd")
            Else
                Me.DataInicioVenda_cd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping as s_DataInicioVenda_cd, with date conversion.
    ''' </summary>
    Public Overridable Property s_DataTerminoVenda_cd() As String
        Get
            If IsColumnNull("DataTerminoVenda_cd") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataTerminoVenda_cd, "DataTerminoVenda_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataTerminoVenda_cd")
            Else
                Me.DataTerminoVenda_cd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping as s_DataInicioVenda_cd, but converts with the
    ''' Short helpers. Non-empty text therefore has to be something SetShortAsString accepts.
    ''' </summary>
    Public Overridable Property s_QtdeParcelasRec_cd() As String
        Get
            If IsColumnNull("QtdeParcelasRec_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.QtdeParcelasRec_cd, "QtdeParcelasRec_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeParcelasRec_cd")
            Else
                Me.QtdeParcelasRec_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Double helpers. The text
    ''' form of the value comes from GetDoubleAsString on read and goes through SetDoubleAsString on
    ''' write.
    ''' </summary>
    Public Overridable Property s_ValMinimoRecebimento_cd() As String
        Get
            If IsColumnNull("ValMinimoRecebimento_cd") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValMinimoRecebimento_cd, "ValMinimoRecebimento_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValMinimoRecebimento_cd")
            Else
                Me.ValMinimoRecebimento_cd = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InadimplenciaInicial_cd() As String
        Get
            If IsColumnNull("InadimplenciaInicial_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.InadimplenciaInicial_cd, "InadimplenciaInicial_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("InadimplenciaInicial_cd")
            Else
                Me.InadimplenciaInicial_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InadimplenciaFinal_cd() As String
        Get
            If IsColumnNull("InadimplenciaFinal_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.InadimplenciaFinal_cd, "InadimplenciaFinal_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("InadimplenciaFinal_cd")
            Else
                Me.InadimplenciaFinal_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Byte helpers.
    ''' </summary>
    Public Overridable Property s_TipoFaixa_cd() As String
        Get
            If IsColumnNull("TipoFaixa_cd") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoFaixa_cd, "TipoFaixa_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoFaixa_cd")
            Else
                Me.TipoFaixa_cd = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Boolean helpers. Reads
    ''' format the stored flag with GetBooleanAsString, and writes parse it with SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_PontuaSemAntecipacao_cd() As String
        Get
            If IsColumnNull("PontuaSemAntecipacao_cd") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.PontuaSemAntecipacao_cd, "PontuaSemAntecipacao_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PontuaSemAntecipacao_cd")
            Else
                Me.PontuaSemAntecipacao_cd = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PontuaAtrasadas_cd() As String
        Get
            If IsColumnNull("PontuaAtrasadas_cd") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.PontuaAtrasadas_cd, "PontuaAtrasadas_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PontuaAtrasadas_cd")
            Else
                Me.PontuaAtrasadas_cd = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Double helpers.
    ''' </summary>
    Public Overridable Property s_PorcentagemDesconto_cd() As String
        Get
            If IsColumnNull("PorcentagemDesconto_cd") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcentagemDesconto_cd, "PorcentagemDesconto_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcentagemDesconto_cd")
            Else
                Me.PorcentagemDesconto_cd = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescontarQualParcela_cd() As String
        Get
            If IsColumnNull("DescontarQualParcela_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.DescontarQualParcela_cd, "DescontarQualParcela_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DescontarQualParcela_cd")
            Else
                Me.DescontarQualParcela_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping with date conversion, like s_DataInicioVenda_cd.
    ''' </summary>
    Public Overridable Property s_VencimentoParcelaInicio_cd() As String
        Get
            If IsColumnNull("VencimentoParcelaInicio_cd") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.VencimentoParcelaInicio_cd, "VencimentoParcelaInicio_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VencimentoParcelaInicio_cd")
            Else
                Me.VencimentoParcelaInicio_cd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VencimentoParcelaFim_cd() As String
        Get
            If IsColumnNull("VencimentoParcelaFim_cd") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.VencimentoParcelaFim_cd, "VencimentoParcelaFim_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VencimentoParcelaFim_cd")
            Else
                Me.VencimentoParcelaFim_cd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasDeAdimplenciaInicio_cd() As String
        Get
            If IsColumnNull("DiasDeAdimplenciaInicio_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.DiasDeAdimplenciaInicio_cd, "DiasDeAdimplenciaInicio_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DiasDeAdimplenciaInicio_cd")
            Else
                Me.DiasDeAdimplenciaInicio_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasDeAdimplenciaFim_cd() As String
        Get
            If IsColumnNull("DiasDeAdimplenciaFim_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.DiasDeAdimplenciaFim_cd, "DiasDeAdimplenciaFim_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DiasDeAdimplenciaFim_cd")
            Else
                Me.DiasDeAdimplenciaFim_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Byte helpers.
    ''' </summary>
    Public Overridable Property s_AdimplenciaSoEmParcDaCampanha_cd() As String
        Get
            If IsColumnNull("AdimplenciaSoEmParcDaCampanha_cd") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.AdimplenciaSoEmParcDaCampanha_cd, "AdimplenciaSoEmParcDaCampanha_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AdimplenciaSoEmParcDaCampanha_cd")
            Else
                Me.AdimplenciaSoEmParcDaCampanha_cd = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdParcInadimplenteInicio_cd() As String
        Get
            If IsColumnNull("QtdParcInadimplenteInicio_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.QtdParcInadimplenteInicio_cd, "QtdParcInadimplenteInicio_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdParcInadimplenteInicio_cd")
            Else
                Me.QtdParcInadimplenteInicio_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdParcInadimplenteFim_cd() As String
        Get
            If IsColumnNull("QtdParcInadimplenteFim_cd") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.QtdParcInadimplenteFim_cd, "QtdParcInadimplenteFim_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdParcInadimplenteFim_cd")
            Else
                Me.QtdParcInadimplenteFim_cd = SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InadimplenciaSoEmParcDaCampanha_cd() As String
        Get
            If IsColumnNull("InadimplenciaSoEmParcDaCampanha_cd") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.InadimplenciaSoEmParcDaCampanha_cd, "InadimplenciaSoEmParcDaCampanha_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("InadimplenciaSoEmParcDaCampanha_cd")
            Else
                Me.InadimplenciaSoEmParcDaCampanha_cd = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null and empty-string mapping, converting with the Byte helpers.
    ''' </summary>
    Public Overridable Property s_PendAprov_cd() As String
        Get
            If IsColumnNull("PendAprov_cd") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.PendAprov_cd, "PendAprov_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PendAprov_cd")
            Else
                Me.PendAprov_cd = SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The clause is built on first access and cached in _whereClause. Conditions added through it
    ''' therefore persist on this instance across later reads of Where.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' The clause is built on first access and cached in _aggregateClause, so every read returns
    ''' the same object for this entity instance.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

#End Region

#Region "Persistence Logic"

#Region "Insert"

    ''' <summary>
    ''' Both the column list and the "?" placeholders come from iterating the collection that
    ''' CreateParameters filled, so ADO binds positional values in the same order as the columns.
    ''' With the 30 non-key parameters, the statement names 30 bracketed columns and has 30 "?" in
    ''' VALUES. One more "?" follows for the new key.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command


        Dim cmd As Command = New CommandClass
        Dim columnString As StringBuilder = New StringBuilder()
        Dim parameterString As StringBuilder = New StringBuilder()
        Dim identityParameter As Parameter

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Num_cd is appended here as the last parameter, and it stays in the collection even
        ' though it is left out of the column list.
        CreateParameters(cmd)


        For Each p As UAUADODB.Parameter In cmd.Parameters


            ' The key is skipped because the database assigns it as an identity. Listing it would
            ' try to insert a value into that column.
            If Not p.Name = Parameters.Num_cd.Name Then


                columnString.Append("[")
                ' Any "@" in the parameter name is removed, so the bracketed text is the column
                ' name. For example, "@Descr_cd" becomes "[Descr_cd]".
                columnString.Append(p.Name.Replace("@", ""))
                columnString.Append("],")
                parameterString.Append("?,")
            End If
        Next

        identityParameter = New ParameterClass()

        ' Making the key an output parameter lets the value selected into the trailing "?" come
        ' back into Parameters.Num_cd after execution.
        cmd.Parameters(Parameters.Num_cd.Name).Direction = ParameterDirectionEnum.adParamOutput


        ' ToString(0, Length - 1) drops the trailing comma from each list. Argument {3} is a
        ' literal "?", which is the last placeholder and so binds to Num_cd, the last parameter
        ' appended. SCOPE_IDENTITY returns the identity produced by this INSERT within the same
        ' scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
        " SELECT {3} = SCOPE_IDENTITY() " & _
        " ", QuerySource, columnString.ToString(0, columnString.Length - 1), parameterString.ToString(0, parameterString.Length - 1), _
        "?")

        Return cmd

    End Function

#End Region

#Region "Update"
    ''' <summary>
    ''' Fills the same parameter collection as insert, Num_cd included, and hands it to GetSQLUpdate
    ''' to produce the command text. The parameter order and the statement text therefore come from
    ''' one source.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass


        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Only the key parameter is needed, because the row is identified by GetWherePrimaryKey alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim whereSql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_cd)


        ' The text from CriaDeclaracaoParametros is placed first, and the DELETE statement is
        ' appended after it with &=. Replacing this with a plain assignment would discard that
        ' leading text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

#End Region


    ''' <summary>
    ''' The append order is the positional binding order for insert and update. Num_cd must stay
    ''' last, because the final "?" in the insert text relies on it. A new column needs its
    ''' parameter added here, before Num_cd.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)


        cmd.Parameters.Append(Parameters.Descr_cd)
        cmd.Parameters.Append(Parameters.ConfiguracaoPorEmpresa_dc)
        cmd.Parameters.Append(Parameters.DataInicio_cd)
        cmd.Parameters.Append(Parameters.DataTermino_cd)
        cmd.Parameters.Append(Parameters.DataCad_cd)
        cmd.Parameters.Append(Parameters.UsrCad_cd)
        cmd.Parameters.Append(Parameters.AtInat_cd)
        cmd.Parameters.Append(Parameters.TipoDesconto_cd)
        cmd.Parameters.Append(Parameters.QtdeParcelasSemAtraso_cd)
        cmd.Parameters.Append(Parameters.Anexos_cd)
        cmd.Parameters.Append(Parameters.DataInicioVenda_cd)
        cmd.Parameters.Append(Parameters.DataTerminoVenda_cd)
        cmd.Parameters.Append(Parameters.QtdeParcelasRec_cd)
        cmd.Parameters.Append(Parameters.ValMinimoRecebimento_cd)
        cmd.Parameters.Append(Parameters.InadimplenciaInicial_cd)
        cmd.Parameters.Append(Parameters.InadimplenciaFinal_cd)
        cmd.Parameters.Append(Parameters.TipoFaixa_cd)
        cmd.Parameters.Append(Parameters.PontuaSemAntecipacao_cd)
        cmd.Parameters.Append(Parameters.PontuaAtrasadas_cd)
        cmd.Parameters.Append(Parameters.PorcentagemDesconto_cd)
        cmd.Parameters.Append(Parameters.DescontarQualParcela_cd)
        cmd.Parameters.Append(Parameters.VencimentoParcelaInicio_cd)
        cmd.Parameters.Append(Parameters.VencimentoParcelaFim_cd)
        cmd.Parameters.Append(Parameters.DiasDeAdimplenciaInicio_cd)
        cmd.Parameters.Append(Parameters.DiasDeAdimplenciaFim_cd)
        cmd.Parameters.Append(Parameters.AdimplenciaSoEmParcDaCampanha_cd)
        cmd.Parameters.Append(Parameters.QtdParcInadimplenteInicio_cd)
        cmd.Parameters.Append(Parameters.QtdParcInadimplenteFim_cd)
        cmd.Parameters.Append(Parameters.InadimplenciaSoEmParcDaCampanha_cd)
        cmd.Parameters.Append(Parameters.PendAprov_cd)

        cmd.Parameters.Append(Parameters.Num_cd)
    End Sub

    ''' <summary>
    ''' Num_cd is the only key column. GetIdentityField names the same column, which matches the
    ''' insert leaving it out of the column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_cd"}

    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_cd"
    End Function

#End Region

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and then calling MoveNext Index times.
''' For example, Index 2 rewinds and makes two calls, which leaves the cursor on the third row.
''' </summary>
Public Sub Item(Index As Integer)


Dim n As Int32

' An Index at or past RowCount moves to the last row. For example, with RowCount 5 and Index
' 5, it makes four MoveNext calls from the first row.
If Index >= Me.RowCount Then
    Me.Rewind()
    For n = 0 To Me.RowCount - 2
        Me.MoveNext()

    Next

    Exit Sub
End If


' Zero and negative indexes both leave the cursor on the first row.
If Index <= 0 Then
    Me.Rewind()
    Exit Sub

End If

Me.Rewind()

' The loop runs from 0 to Index - 1, which is exactly Index calls to MoveNext.
For n = 0 To Index - 1

    Me.MoveNext()

Next
End Sub

#Region "Dynamic Query Methods"

    ''' <summary>
    ''' The proxy is created once and registered with Query through SetJoins only at that moment.
    ''' Joins added later to the same proxy are seen by the query without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If


            Return Me._joins

        End Get
    End Property

#End Region

#Region "Validações"


''' <summary>
''' Delegates to ValidaDadosNotNull. A bare Throw rethrows the caught exception with its original
''' stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo)
    Try

        ValidaDadosNotNull(objCampanhaDescontoInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(ByVal Num_cd As Integer)
    Try


    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Required-field names are collected with a trailing comma each, so the caller learns every
''' missing field from one exception. For example, if Descr_cd and UsrCad_cd are Nothing, sCampos
''' becomes "Descr_cd,UsrCad_cd,".
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo)

    Dim sCampos As String = ""
    Try

        If objCampanhaDescontoInfo.Descr_cd Is Nothing Then
            sCampos &= "Descr_cd,"
        End If

        If objCampanhaDescontoInfo.DataCad_cd = "#12:00:00 AM#" Then
            sCampos &= "DataCad_cd,"
        End If

        If objCampanhaDescontoInfo.UsrCad_cd Is Nothing Then
            sCampos &= "UsrCad_cd,"
        End If

        ' An exception is raised only when at least one field name was collected. The list of
        ' names is passed as its second argument.
        If Not sCampos = "" Then
            Throw New ExceptionValoresInvalidos("", sCampos)
        End If
    Catch ex As Exception
        ' A bare Throw rethrows ExceptionValoresInvalidos, or any other failure, with its original
        ' stack trace intact.
        Throw
    End Try

End Sub

#End Region

End Class


#End Region
