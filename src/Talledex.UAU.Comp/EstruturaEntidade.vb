' Reads from the database which columns of a table a process requires, and turns them into
' PropriedadeEntidade objects, the same shape the validation classes use for their built-in lists.
' ConsultarCamposCustomizadosDaTabela runs the query and returns the recordset.
' BuscarListaDeCamposCustomizado then walks it once, front to back, copying each row. Subclasses
' pass their own table name, so one query serves every entity.
Imports UAUADODB
Public Class EstruturaEntidade

    Protected Function ConsultarCamposCustomizadosDaTabela(nomeDaTabela As String, codigoProcesso As Short) As DAL.UAUrecordset

        Try

            Dim sqlCampos As New Text.StringBuilder
            Dim db As New DAL.SqlClientEntity

            With sqlCampos
                ' Rows come only for columns that both exist in the table named by @NomeDaTabela
                ' and are registered in CampoObrigatorio for that table and process code.
                .AppendLine("SELECT column_name AS Campos")
                .AppendLine("      ,CampoObrigatorio.DescricaoCampo_CampoObrig AS Descricao")
                .AppendLine("      ,data_type AS TipoCampo")
                ' The isnull casts turn the SQL nulls of measures that do not apply into empty
                ' strings. For example, an int column gives "" for size and "10", "0" for
                ' precision and scale, the same form the built-in lists use.
                .AppendLine("      ,isnull(CAST(character_maximum_length AS VARCHAR(10)),'') AS TamanhoCampo")
                .AppendLine("      ,isnull(CAST(NUMERIC_PRECISION AS VARCHAR(10)),'') AS PrecisaoNumerica")
                .AppendLine("      ,isnull(CAST(NUMERIC_SCALE AS VARCHAR(10)),'') AS CasasDecimais")
                .AppendLine("      ,'Não' AS PermiteNulo ")
                .AppendLine(" FROM information_schema.COLUMNS")
                .AppendLine("INNER JOIN CampoObrigatorio ON CampoObrigatorio.Campo_CampoObrig = information_schema.COLUMNS.COLUMN_NAME")
                .AppendLine("	   AND CampoObrigatorio.Tabela_CampoObrig =  @NomeDaTabela")
                .AppendLine("WHERE table_name = @NomeDaTabela")
                .AppendLine("      AND CampoObrigatorio.Processo_CampoObrig = @CodigoProcesso")
            End With

            Dim parametros As New Collections.Specialized.ListDictionary

            parametros.Add(DAL.UAUADODBUtil.CriaADODBAParameter("@NomeDaTabela", SqlDbType.VarChar, 100), nomeDaTabela)
            parametros.Add(DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoProcesso", SqlDbType.SmallInt, 5), codigoProcesso)

            Dim rs As New DAL.UAUrecordset

            rs = db.LoadSqlRecordset(sqlCampos.ToString,
                                     parametros,
                                     CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Function BuscarListaDeCamposCustomizado(nomeDaTabela As String, codigoProcesso As Short) As List(Of PropriedadeEntidade)

        Dim lista As New List(Of PropriedadeEntidade)

        Dim rs As DAL.UAUrecordset = ConsultarCamposCustomizadosDaTabela(nomeDaTabela, codigoProcesso)

        ' With no matching rows the loop never runs and an empty list is returned.
        While Not rs.EOF

            Dim propriedade As New PropriedadeEntidade

            propriedade.NomeCampo = rs.Fields("Campos").Value
            propriedade.Descricao = rs.Fields("Descricao").Value
            propriedade.TipoCampo = rs.Fields("TipoCampo").Value
            propriedade.TamanhoCampo = rs.Fields("TamanhoCampo").Value
            propriedade.PrecisaoNumerica = rs.Fields("PrecisaoNumerica").Value
            propriedade.CasasDecimais = rs.Fields("CasasDecimais").Value
            ' Every custom field is marked not nullable, matching the constant 'Não' the query
            ' returns. ListaExpressao keeps the empty list from its field initializer.
            propriedade.PermiteNulo = False

            lista.Add(propriedade)
            rs.MoveNext()

        End While

        Return lista

    End Function

End Class
