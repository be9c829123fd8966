using System;
using System.Data;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca;
using Talledex.UAU.Seguranca.LGPD.DTOs;
using Talledex.UAU.Seguranca.LGPD.Estrutura;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.DAL;
using System.Collections.Specialized;
using System.Reflection;
using Talledex.UAU.Seguranca.LGPD.Interfaces;
using UAUADODB;
using System.Text;

namespace Talledex.UAU.Seguranca.LGPD
{
    internal class TabelaLgpd<TRepositorio, TInfo> : ITabelaLgpd where TRepositorio : BusinessEntity where TInfo : Info
    {
        /// <summary>
        /// Tipo de classificação da pessoa.
        /// </summary>
        public LGPDClassificacaoPessoas.TipoPersonagem TipoPessoa { get; }
        private TRepositorio Repositorio;
        /// <summary>
        /// Nome da tabela
        /// </summary>
        public string Nome => Repositorio.QuerySource;
        /// <summary>
        /// Campos/Colunas da tabela para ser serem atualizados.
        /// </summary>
        public List<string> Colunas { get; }

        /// <summary>
        /// Persistencia da tabela
        /// </summary>
        public IBusinessEntity Persistencia => Repositorio;
        /// <summary>
        /// Nome da coluna que tem valores de <see cref="Cod_cliValue"/> ou <see cref="NumPptValue"/> da tabela.
        /// </summary>
        private string FieldPessoaTabela;

        /// <summary>
        /// Armazena o código da pessoa que ira buscar os dados da tabela
        /// </summary>
        private int Cod_pesValue;
        /// <summary>
        /// Criptografia
        /// </summary>
        private IUAUCriptografia Criptografia;
        /// <summary>
        /// Tabela que armazena os dados buscado do repositório.
        /// </summary>
        private DataTable Tabela;
        /// <summary>
        /// Armazena a sintaxe principal do update.
        /// </summary>
        private string SintaxeUpdateTabela;
        /// <summary>
        /// Colunas que não serão aceitos de Atualização/Criptografar.
        /// Essas colunas estão marcadas na tabela <see cref="Config_lgpd"/> com o tipo da informção registrada como <see cref="Classificacao.Classificado"/>.
        /// </summary>
        private string[] ColunasNaoPermitidas;
        /// <summary>
        /// Constroi o objeto de gerencia de cliente ou paciente para LGPD.
        /// </summary>
        /// <param name="personagem">Tipo do personagem</param>
        /// <param name="colunas">Colunas que serão aplicados a LGPD</param>
        /// <param name="colunaPessoa">Nome da coluna que armazena a referência a <see cref="Cod_cliValue"/> ou <see cref="NumPptValue"/>.</param>
        public TabelaLgpd(LGPDClassificacaoPessoas.TipoPersonagem personagem, string[] colunas, string colunaPessoa)
        {
            this.TipoPessoa = personagem;
            this.Colunas = colunas.ToList();
            this.FieldPessoaTabela = colunaPessoa;
            this.Repositorio = Activator.CreateInstance<TRepositorio>();
            this.Cod_pesValue = -1;
            this.Criptografia = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            this.SintaxeUpdateTabela = string.Empty;
            this.ParametrosFieldsTabela = null;
        }
        /// <summary>
        /// Inicia o repositorio fortemente tipado.
        /// </summary>
        public void CarregarRepositorio(int cod_pes)
        {
            this.Cod_pesValue = cod_pes;
            // A new repository is created on each load, so rows from a previous person are not
            // reused. Tabela is a snapshot taken at load time, and the update methods look up rows
            // in it.
            this.Repositorio = Activator.CreateInstance<TRepositorio>();
            ListDictionary keyX = new ListDictionary();
            // cod_pes is placed into the SQL text directly. It is an int, so only digits can
            // appear.
            this.Repositorio.LoadFromSqlRepository($"SELECT * FROM {this.Nome} WHERE {FieldPessoaTabela} = {cod_pes}", ref keyX);
            this.Tabela = this.Repositorio.GetDataTable("");
            // The excluded columns depend on Cod_pesValue, so they are recomputed on every load.
            this.ColunasNaoPermitidas = ColunasNaoPermiteCriptografia();
        }

        /// <summary>
        /// Monta os dados a ser criptografa para ser registrado do PesHash.
        /// </summary>
        /// <returns></returns>
        public List<PesHashInfoLgpd> MontarDadosCriptografia()
        {
            // A value below 1 means CarregarRepositorio has not set a valid person, and null is
            // returned. An empty list means the person was loaded but has no rows.
            if (this.Cod_pesValue < 1)
            {
                return null;
            }
            if (this.Repositorio.DefaultView.EOF)
            {
                return new List<PesHashInfoLgpd>();
            }

            string[] fieldsKey = Repositorio.GetTablePrimaryKeyFields;
            List<PesHashInfoLgpd> result = new List<PesHashInfoLgpd>();
            foreach (DataRow row in this.Tabela.Rows)
            {
                foreach (string field in Colunas.Where(x => ColunasNaoPermitidas.Contains(x) is false).ToList())
                {
                    // Null and DBNull fields are skipped, so only fields that hold a value get a
                    // backup entry. The ?. treats a null cell as "not DBNull", and the value is
                    // then read directly.
                    if (row[field]?.Equals(DBNull.Value) is false)
                    {
                        EstruturaInfo temp = new EstruturaInfo();
                        // The row's primary-key values are stored inside the encrypted payload.
                        // The update methods later use them to locate the same row.
                        temp.Chaves = GetValoresPrimariosDaRow(fieldsKey, row);
                        temp.Valor = row[field];
                        temp.Field = field;

                        PesHashInfoLgpd info = new PesHashInfoLgpd(temp);
                        info.Campo_PHash = field;
                        // Cod_pesValue is stored as a person code for clients and as a NumPpt
                        // value for every other type. VoltarDadosCriptografia filters by the same
                        // rule.
                        if (this.TipoPessoa == LGPDClassificacaoPessoas.TipoPersonagem.Pessoa)
                        {
                            info.CodPes_PHash = (int)Cod_pesValue;
                        }
                        else
                        {
                            info.NumPpt_PHash = (int)Cod_pesValue;
                        }
                        info.DtCad_PHash = DateTime.Now;
                        info.TabOrigem_PHash = Nome;
                        info.UsrCad_PHash = UAUInfra.ContextoSeguranca.UsuarioUAU;
                        info.Valor_PHash = Criptografia.AlgorithmAes.Encriptografar(temp);

                        result.Add(info);
                    }
                }
            }

            return result;
        }
        /// <summary>
        /// Busca os dados de backup da PesHash.
        /// </summary>
        /// <returns></returns>
        public List<PesHashInfoLgpd> VoltarDadosCriptografia()
        {
            if (this.Cod_pesValue < 1)
            {
                return null;
            }

            PesHash buscarTabela = new PesHash();
            if (this.TipoPessoa == LGPDClassificacaoPessoas.TipoPersonagem.Pessoa)
            {
                buscarTabela.Where.CodPes_PHash.Value = Cod_pesValue;
            }
            else
            {
                buscarTabela.Where.NumPpt_PHash.Value = Cod_pesValue;
            }
            buscarTabela.Where.TabOrigem_PHash.Value = Nome;
            buscarTabela.Query.Load();
            if (buscarTabela.DefaultView.EOF)
            {
                return new List<PesHashInfoLgpd>();
            }

            List<PesHashInfoLgpd> result = new List<PesHashInfoLgpd>();

            while (!buscarTabela.DefaultView.EOF)
            {
                PesHashInfo tabela = buscarTabela.GetInfoData();
                // An empty Valor_PHash yields an empty EstruturaInfo instead of a decryption
                // attempt.
                PesHashInfoLgpd info = new PesHashInfoLgpd(RetornaCampoValorDesCriptografado(tabela), tabela);

                lock (result)
                {
                    result.Add(info);
                }
                buscarTabela.MoveNext();
            }
            return result;
        }

        public void GravarNuloNosCamposTabela(List<PesHashInfoLgpd> infos)
        {
            // Only the -1 set by the constructor blocks this method. Other values below 1 still
            // run, unlike the < 1 checks in the other methods.
            if (Cod_pesValue is -1) return;

            string[] fieldsKey = Repositorio.GetTablePrimaryKeyFields;

            // Entries are grouped by row, so each source row gets one UPDATE that sets all of its
            // listed fields at once.
            List<string> chavesPrimariasAtualizar = infos.Select(x => x.Descriptografado.PrimaryKey).Distinct().ToList();

            foreach (string chavePrimaria in chavesPrimariasAtualizar)
            {
                List<Dictionary<string, object>> chavesEncontrada = infos.Where(x => x.Descriptografado.PrimaryKey == chavePrimaria).Select(x => x.Descriptografado.Chaves).ToList();
                // All entries with the same PrimaryKey are assumed to carry the same Chaves, so
                // the first entry's key values stand for the group.
                Dictionary<string, object> find = chavesEncontrada[0];

                Func<DataRow, bool> BuscarItem = r =>
                {
                    foreach (string fieldKey in fieldsKey)
                    {
                        // Key values are compared with object.Equals on the boxed values, so the
                        // types stored in Chaves must match the column types exactly. For example,
                        // an Int32 1 and an Int64 1 do not match, and the row is then treated as
                        // not found.
                        if (object.Equals(r[fieldKey], find[fieldKey]) is false)
                        {
                            return false;
                        }
                    }
                    return true;
                };
                var teste = this.Tabela.Rows.Cast<DataRow>().Where(x => BuscarItem(x));

                // A key with no row in the loaded Tabela is skipped, and the method moves on to the
                // next key.
                if (teste is null || teste.Count() is 0)
                {
                    continue;
                }
                // CopyToDataTable rebuilds the matched rows only to count them. At this point at
                // least one row matched, so an exception means the key fields from
                // GetTablePrimaryKeyFields do not identify a single row in Tabela.
                if (teste.CopyToDataTable().Rows.Count > 1)
                {
                    throw new Exception($"Existe uma inconsistência na busca do valor que está sendo atualizado. A alteração não poderá ser realizada porque existe mais de uma linha para ser feito a alteração.");
                }

                List<Parameter> parametros = new List<Parameter>();
                StringBuilder campos = new StringBuilder();
                string virgula = string.Empty;
                foreach (PesHashInfoLgpd item in infos.Where(x => x.Descriptografado.PrimaryKey == chavePrimaria).ToList())
                {
                    Parameter par = CreateParameter(item.Campo_PHash, null);
                    campos.AppendFormat($"{virgula}{item.Campo_PHash} = @{item.Campo_PHash} ");
                    virgula = ",";
                    parametros.Add(par);
                }
                //Adiciona se não encontrar no valor que esta sendo atualizado
                foreach (string key in find.Keys)
                {
                    bool temNaLista = false;
                    foreach (Parameter par in parametros)
                    {
                        // The parameter name, such as "@Cod_cli", is compared with the "@" stripped,
                        // so only a key that is itself an updated column is taken as already present.
                        if (par.Name.Replace("@", "") == key)
                        {
                            temNaLista = true;
                        }
                    }
                    if (temNaLista is false)
                    {
                        Parameter par = CreateParameter(key, find[key]);
                        parametros.Add(par);
                    }
                }
                // The WHERE part depends only on the table's key fields, so it is built once and
                // reused. The SET list is filled in per row through the {0} placeholder.
                if (string.IsNullOrEmpty(this.SintaxeUpdateTabela))
                {
                    this.SintaxeUpdateTabela = MontaSintaxeUpdateTabela();
                }

                string updateTabela = string.Format(this.SintaxeUpdateTabela, campos.ToString());

                int rowsAffected = 0;
                new SqlClientEntity().ExecuteSqlParameter(updateTabela, parametros, CommandTypeEnum.adCmdText, ref rowsAffected);
            }
        }
        /// <summary>
        /// Grava os dados de criptografia em seu estado original.
        /// </summary>
        /// <param name="infos"></param>
        public void GravarValorRetornoCamposTabela(List<PesHashInfoLgpd> infos)
        {
            // As in GravarNuloNosCamposTabela, only the unloaded state -1 is rejected.
            if (Cod_pesValue is -1) return;

            string[] fieldsKey = Repositorio.GetTablePrimaryKeyFields;

            List<string> chavesPrimariasAtualizar = infos.Select(x => x.Descriptografado.PrimaryKey).Distinct().ToList();

            foreach (string chavePrimaria in chavesPrimariasAtualizar)
            {
                List<Dictionary<string, object>> chavesEncontrada = infos.Where(x => x.Descriptografado.PrimaryKey == chavePrimaria).Select(x => x.Descriptografado.Chaves).ToList();
                Dictionary<string, object> find = chavesEncontrada[0];

                Func<DataRow, bool> BuscarItem = r =>
                 {
                     foreach (string fieldKey in fieldsKey)
                     {
                         if (object.Equals(r[fieldKey], find[fieldKey]) is false)
                         {
                             return false;
                         }
                     }
                     return true;
                 };
                var teste = this.Tabela.Rows.Cast<DataRow>().Where(x => BuscarItem(x));

                if (teste is null || teste.Count() is 0)
                {
                    continue;
                }
                if (teste.CopyToDataTable().Rows.Count > 1)
                {
                    throw new Exception($"Existe uma inconsistência na busca do valor que está sendo atualizado. A alteração não poderá ser realizada porque existe mais de uma linha para ser feito a alteração.");
                }

                List<Parameter> parametros = new List<Parameter>();
                StringBuilder campos = new StringBuilder();
                string virgula = string.Empty;
                foreach (PesHashInfoLgpd item in infos.Where(x => x.Descriptografado.PrimaryKey == chavePrimaria).ToList())
                {
                    // The value decrypted from PesHash is written back as is. A null or DBNull
                    // value becomes DBNull through CreateParameter.
                    Parameter par = CreateParameter(item.Campo_PHash, item.Descriptografado.Valor);
                    campos.AppendFormat($"{virgula}{item.Campo_PHash} = @{item.Campo_PHash} ");
                    virgula = ",";
                    parametros.Add(par);
                }
                //Adiciona se não encontrar no valor que esta sendo atualizado
                foreach (string key in find.Keys)
                {
                    bool temNaLista = false;
                    foreach (Parameter par in parametros)
                    {
                        if (par.Name.Replace("@", "") == key)
                        {
                            temNaLista = true;
                        }
                    }
                    if (temNaLista is false)
                    {
                        Parameter par = CreateParameter(key, find[key]);
                        parametros.Add(par);
                    }
                }

                if (string.IsNullOrEmpty(this.SintaxeUpdateTabela))
                {
                    this.SintaxeUpdateTabela = MontaSintaxeUpdateTabela();
                }

                string updateTabela = string.Format(this.SintaxeUpdateTabela, campos.ToString());

                int rowsAffected = 0;
                new SqlClientEntity().ExecuteSqlParameter(updateTabela, parametros, CommandTypeEnum.adCmdText, ref rowsAffected);
            }
        }

        /// <summary>
        /// Monta a sintaxe do updatet da tabela.
        /// </summary>
        /// <returns></returns>
        private string MontaSintaxeUpdateTabela()
        {
            // {0} is left in the string as a string.Format slot for the SET clause. Column names
            // are concatenated into the SQL text, while values go only through parameters.
            string sintaxe = $"UPDATE " + this.Nome + " SET {0} " + "WHERE ";
            string[] fieldsKey = Repositorio.GetTablePrimaryKeyFields;
            string and = string.Empty;
            foreach (string fieldKey in fieldsKey)
            {
                Parameter par = CreateParameter(fieldKey, null);
                // The first condition gets an empty prefix and later ones get "AND". For example,
                // keys A and B give "WHERE  A = @A AND B = @B ".
                sintaxe += and + " " + fieldKey + " = " + par.Name + " ";
                and = "AND";
            }
            return sintaxe;
        }
        /// <summary>
        /// Listar as colunas que não é permitido criptografar.
        /// </summary>
        /// <returns></returns>
        private string[] ColunasNaoPermiteCriptografia()
        {
            LGPDClassificacaoPessoas classif = new LGPDClassificacaoPessoas();
            LGPDClassificacaoPessoas.ClassificacaoPessoa tipoClassificacao = classif.BuscarAClassificacaoPessoa(Cod_pesValue, (enTipoCadastro)TipoPessoa);
            string classificacao = string.Empty;
            // For a person classified as Nenhuma, no classification filter is applied, so every
            // column configured for this table counts as not allowed. For other classifications,
            // columns whose classification has the same weight are excluded from that list through
            // NOT IN.
            if (tipoClassificacao != LGPDClassificacaoPessoas.ClassificacaoPessoa.Nenhuma)
            {
                List<DTOPesoClassificacao> pesos = classif.ClassificacaoPorPeso();
                int[] busca = pesos.Where(x => x.Peso == (int)tipoClassificacao).Select(x => x.Classificacao).ToArray();
                List<Classificacao> todosClassificacoes = Classificacao.Todos;

                // Siglas are quoted and comma-joined, such as 'X','Y', because this text is passed
                // as the value of the NotIn operand.
                classificacao = string.Join(",", todosClassificacoes.Where(x => busca.Contains((int)x.Tipo)).Select(x => $"'{x.Sigla}'").ToArray());
            }

            ConfigLGPD configLgpd = new Talledex.UAU.Repositorio.ConfigLGPD();
            configLgpd.Where.Tabela_clgpd.Value = Nome;

            if (string.IsNullOrEmpty(classificacao) is false)
            {
                configLgpd.Where.Classificacao_clgpd.Operator = WhereParameter.Operand.NotIn;
                configLgpd.Where.Classificacao_clgpd.Value = classificacao;
            }

            configLgpd.Query.Load();
            List<string> campos = new List<string>();
            while (configLgpd.DefaultView.EOF is false)
            {
                campos.Add(configLgpd.GetInfoData().Campo_clgpd);
                configLgpd.MoveNext();
            }
            // Distinct is needed because a column can appear in more than one configuration row.
            return campos.Distinct().ToArray();
        }
        /// <summary>
        /// Retorna os valores primarios da linha
        /// </summary>
        /// <param name="filedskeys">chaves primárias</param>
        /// <param name="linha">linha</param>
        /// <returns></returns>
        private Dictionary<string, object> GetValoresPrimariosDaRow(string[] filedskeys, DataRow linha)
        {
            Dictionary<string, object> chaves = new Dictionary<string, object>();
            foreach (string field in filedskeys)
            {
                chaves.Add(field, linha[field]);
            }
            return chaves;
        }
        /// <summary>
        /// Trata o valor do <see cref="PesHashInfo"/>
        /// </summary>
        /// <param name="valor"></param>
        /// <returns></returns>
        private EstruturaInfo RetornaCampoValorDesCriptografado(PesHashInfo valor)
        {
            // Cod_pesValue < 1 also returns an empty structure, so nothing is decrypted before a
            // person is loaded.
            if (Cod_pesValue < 1 || string.IsNullOrEmpty(valor.Valor_PHash))
            {
                return new EstruturaInfo();
            }
            return Criptografia.AlgorithmAes.Descriptografar<EstruturaInfo>(valor.Valor_PHash);
        }
        /// <summary>
        /// Armazena os parameters da tabela que esta sendo manipulado
        /// </summary>
        private List<Parameter> ParametrosFieldsTabela { get; set; }
        /// <summary>
        /// Cria parametros para os valores e campos que serão usados nos comandos criados pelo método
        /// </summary>
        /// <param name="campo">campo</param>
        /// <param name="valor">valor</param>
        /// <returns></returns>
        private Parameter CreateParameter(string campo, object valor)
        {
            // The parameter list is built once per instance and kept. Later changes to Colunas are
            // not picked up after the first call.
            if (ParametrosFieldsTabela is null)
            {
                try
                {
                    string[] fieldsKey = Repositorio.GetTablePrimaryKeyFields;
                    // The Parameters nested type is looked up on the base type of the repository,
                    // so TRepositorio must derive directly from the generated class that declares
                    // it. Otherwise GetNestedType returns null and CreateInstance throws, which
                    // the catch below wraps with the table name.
                    Type repositorioParameters = Repositorio.GetType().BaseType.GetNestedType("Parameters");

                    object BuscarPar = Activator.CreateInstance(repositorioParameters);

                    Parameter[] colunas = repositorioParameters.GetProperties().Where(x => Colunas.Contains(x.Name)
                    || fieldsKey.Contains(x.Name)).Select(x => (Parameter)x.GetValue(BuscarPar)).ToArray();

                    this.ParametrosFieldsTabela = new List<Parameter>();
                    this.ParametrosFieldsTabela.AddRange(colunas);
                }
                catch (Exception e)
                {
                    throw new Exception($"Não foi possível identificar a classe Parameters da tabela {this.Nome} para ser atualizado os dados da LGPD. " + e.Message, e);
                }
            }

            // Parameters are matched by name with the "@" stripped, so campo must be the bare
            // column name. Only columns in Colunas or primary-key fields were cached, so any other
            // name yields null here and the exception below.
            Parameter param = NovoParametro(this.ParametrosFieldsTabela.Where(x => x.Name.Replace("@", "") == campo).FirstOrDefault());
            if (param is null)
            {
                throw new Exception($"Não foi encontrado o parametro {campo} para a tabela {Nome}. Verifique se o repositório foi alterado.");
            }
            if (valor is null || valor.Equals(DBNull.Value))
            {
                param.Value = DBNull.Value;
            }
            else
            {
                param.Value = valor;
            }
            return param;
        }
        /// <summary>
        /// Recria o par sem referência do objeto usado na classe do repositorio
        /// </summary>
        /// <param name="original"></param>
        /// <returns></returns>
        private Parameter NovoParametro(Parameter original)
        {
            if (original is null)
            {
                return null;
            }

            // A fresh ParameterClass copies only the shape of the repository's parameter. Setting
            // Value on the cached instance would leak values between calls, because the same
            // cached list serves every row and every update.
            Parameter temp = new ParameterClass();
            temp.Attributes = original.Attributes;
            temp.Direction = original.Direction;
            temp.Name = original.Name;
            temp.NumericScale = original.NumericScale;
            temp.Precision = original.Precision;
            temp.Size = original.Size;
            temp.Type = original.Type;
            return temp;
        }
    }
}
