-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE afastamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  descricao_motivo VARCHAR(100),
  data_inicial DATE,
  data_fim DATE,
  dataAfastamento DATE,
  data_fim_afastamento DATE,
  dataRetorno DATE,
  encerrar INT DEFAULT 0,
  id_sefip INT
);

CREATE TABLE autonomo (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  orgao VARCHAR(20),
  sexo VARCHAR(20),
  data_nascimento VARCHAR(20),
  data_admissao VARCHAR(20),
  dtAlteracao DATE,
  id_raca INT,
  id_deficiencia INT,
  id_grau_instrucao INT,
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50),
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  pis_pasep VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  dia_mes DOUBLE,
  ativo INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  bairro VARCHAR(100),
  complemento VARCHAR(100),
  cep VARCHAR(10),
  id_estado INT,
  descricao_estado VARCHAR(50),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  codTipoLogradouro INT,
  id_centroCusto INT,
  id_categoria INT
);

CREATE TABLE bsmunicipio (
  codIBGE INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100),
  codIBGE_Estado INT
);

CREATE TABLE cbo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cbo VARCHAR(10),
  descricao VARCHAR(200)
);

CREATE TABLE colaborador (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  pis_pasep VARCHAR(20),
  data_nascimento DATE,
  data_admissao DATE,
  ano_chegada VARCHAR(4),
  estado_civil VARCHAR(20),
  dtAlteracao DATE,
  dtAlteracaoEndereco DATE,
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  id_categoria INT,
  id_grau_instrucao INT,
  descricao_grau_instrucao VARCHAR(100),
  salario_base DECIMAL(15,2),
  codTipoLogradouro INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  bairro VARCHAR(100),
  cep VARCHAR(10),
  id_estado INT,
  descricao_estado VARCHAR(50),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  email VARCHAR(100),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  id_departamento INT,
  descricao_departamento VARCHAR(100),
  id_setor INT,
  descricao_setor VARCHAR(100),
  id_secao INT,
  descricao_secao VARCHAR(100),
  id_centroCusto INT,
  id_horario INT,
  horario_entre_dias INT,
  nome_pai VARCHAR(150),
  nome_mae VARCHAR(150),
  sexo VARCHAR(1),
  id_raca INT,
  descricao_raca VARCHAR(50),
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(50),
  horas_mes DOUBLE,
  dia_mes DOUBLE,
  id_banco INT,
  agencia VARCHAR(10),
  conta VARCHAR(20)
);

CREATE TABLE colaborador_convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  data_nascimento DATE,
  tipo INT,
  parentesco VARCHAR(50)
);

CREATE TABLE colaborador_evento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DOUBLE,
  tipo_calculo VARCHAR(20),
  fixo INT,
  ano_mes VARCHAR(6),
  base_calculo VARCHAR(50),
  dias_uteis INT,
  domingos_feriados INT,
  tipo VARCHAR(20)
);

CREATE TABLE colaborador_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  data_nascimento DATE,
  tpDep VARCHAR(5),
  tpDep_descricao VARCHAR(100),
  depIrrf VARCHAR(1),
  depSf VARCHAR(1),
  id_sexo INT,
  descricao_sexo VARCHAR(20),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50)
);

CREATE TABLE configuracao (
  chave VARCHAR(100) NOT NULL PRIMARY KEY,
  valor VARCHAR(255)
);
INSERT INTO configuracao (chave, valor) VALUES
  ('calcular.arredondamento', 'N'),
  ('habilita.evento.dsr', 'N'),
  ('processo.calculo.folha', '');

CREATE TABLE decimoterceiro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  ano_mes INT,
  id_colaborador INT,
  parcela INT,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  dtPagto DATE,
  valorSalarioReceber DECIMAL(15,2),
  base_inss DECIMAL(15,2),
  base_fgts DECIMAL(15,2),
  base_irpf DECIMAL(15,2),
  valor_inss DECIMAL(15,2),
  valor_fgts DECIMAL(15,2),
  valor_irpf DECIMAL(15,2),
  valor_salario_base DECIMAL(15,2)
);

CREATE TABLE decimoterceiro_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  ano_mes INT,
  id_colaborador INT,
  parcela INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_inss INT,
  base_fgts INT,
  base_irpf INT,
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(10),
  base_adicional_noturno INT,
  salarioBase DECIMAL(15,2)
);

CREATE TABLE departamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150),
  cnpj VARCHAR(14),
  cnpj_formatado VARCHAR(20),
  nomePessoaContato VARCHAR(100),
  cpfPessoaContato VARCHAR(14),
  dddFoneContato VARCHAR(3),
  foneContato VARCHAR(10),
  descricao_logradouro VARCHAR(150),
  numero VARCHAR(20),
  descricao_bairro VARCHAR(100),
  cep VARCHAR(10),
  descricao_municipio VARCHAR(100),
  descricao_estado VARCHAR(2),
  cnae VARCHAR(10),
  rat VARCHAR(2),
  fpas VARCHAR(3)
);

CREATE TABLE estado (
  codigo_estado INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(50),
  sigla VARCHAR(2)
);

CREATE TABLE eventosEsocial (
  id INT NOT NULL PRIMARY KEY,
  evento VARCHAR(200),
  usuario VARCHAR(50),
  status VARCHAR(50),
  data DATETIME,
  id_empresa INT,
  pkey VARCHAR(50),
  identificador VARCHAR(50),
  info_complementar VARCHAR(100),
  id_arquivo_esocial INT,
  evento_arquivo_esocial VARCHAR(10),
  evento_exclusao VARCHAR(10),
  data_processamento DATETIME,
  recibo VARCHAR(100)
);

CREATE TABLE fechamento_competencia (
  id INT AUTO_INCREMENT PRIMARY KEY,
  mes VARCHAR(2),
  ano VARCHAR(4),
  fechado INT
);

CREATE TABLE folha (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes VARCHAR(6),
  id_colaborador INT,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  dtPagto DATE,
  valorBaseFgts DECIMAL(15,2)
);

CREATE TABLE folha_adiantamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(200)
);

CREATE TABLE folha_adiantamento_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_adiantamento INT,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  mes_ano_formatado VARCHAR(10),
  base_irpf DECIMAL(15,2),
  ordem INT
);

CREATE TABLE folha_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_folha INT,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  mes_ano_formatado VARCHAR(10),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(10),
  dtPagto DATE,
  vrBcCp15 INT,
  vrBcCp20 INT,
  vrBcCp25 INT
);

CREATE TABLE folha_total (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  total_folha DECIMAL(15,2),
  valor_adiantamento DECIMAL(15,2),
  valor_inss DECIMAL(15,2),
  valor_irpf DECIMAL(15,2),
  base_irpf DECIMAL(15,2),
  base_inss DECIMAL(15,2),
  valor_fgts DECIMAL(15,2),
  base_fgts DECIMAL(15,2),
  valor_atrasos DECIMAL(15,2),
  base_irpf_adiantamento DECIMAL(15,2)
);

CREATE TABLE geracao_sefip (
  id INT AUTO_INCREMENT PRIMARY KEY,
  competencia VARCHAR(6),
  tipo_folha VARCHAR(50),
  data_emissao VARCHAR(8),
  valor_total DECIMAL(15,2),
  valor_base08 DECIMAL(15,2),
  valor_base02 DECIMAL(15,2),
  valor_fgts DECIMAL(15,2),
  cancelada INT DEFAULT 0,
  DataRecolheAtraso DATE
);

CREATE TABLE geracao_sefip_parametros (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_geracao_sefip INT,
  CodigoRazao INT,
  ValorReceita DOUBLE,
  Origem INT,
  ValorCompensacao DOUBLE,
  PeriodoDe VARCHAR(6),
  PeriodoAte VARCHAR(6),
  CentralizaFGTS INT,
  ValorProdRuralFisica DOUBLE,
  ValorProdRuralJuridica DOUBLE,
  ValorCooperativaTotalPago DOUBLE,
  ValorCooperativaPercentualRec DOUBLE,
  ValorCooperativaValorRec DOUBLE,
  ValorCooperativaAposent15 DOUBLE,
  ValorCooperativaAposent20 DOUBLE,
  ValorCooperativaAposent25 DOUBLE,
  ControlaEmissao INT,
  TipoFolha INT,
  TipoRecolhimento INT,
  CodigoRecolhimento VARCHAR(3),
  TipoModalidade INT
);

CREATE TABLE grau_instrucao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE irpf (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(6),
  deducao_dep DOUBLE
);

CREATE TABLE irpf_detalhe (
  id INT,
  id_irpf INT,
  descricao VARCHAR(100),
  faixa_inicial DOUBLE,
  faixa_final DOUBLE,
  percentual DOUBLE,
  valor_deduzir DOUBLE
);

CREATE TABLE raca (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(50)
);

CREATE TABLE rastreamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  modulo VARCHAR(20),
  descricao VARCHAR(500),
  ano_mes VARCHAR(6),
  mes_ano VARCHAR(7),
  usuario VARCHAR(50),
  data DATETIME
);

CREATE TABLE rel_irrf (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_registro INT,
  nome VARCHAR(150),
  ano_mes INT,
  mes_referencia VARCHAR(7),
  mes_pagamento VARCHAR(7),
  data_pagamento DATE,
  base_calculo DECIMAL(15,2),
  abatimentos DECIMAL(15,2),
  numero_dependentes INT,
  dependentes DECIMAL(15,2),
  taxa DOUBLE,
  deducao DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(30),
  tipo_funcionario VARCHAR(10),
  tipo_funcionario_descricao VARCHAR(50)
);

CREATE TABLE rescisao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  data_demissao DATE,
  recolhimentoFgtsRealizado VARCHAR(1),
  mtvDeslig VARCHAR(2)
);

CREATE TABLE rpa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_terceiro INT,
  ano_mes INT,
  base_inss DECIMAL(15,2),
  valor_inss DECIMAL(15,2)
);

CREATE TABLE salario_minimo (
  ano_mes INT NOT NULL PRIMARY KEY,
  valor DECIMAL(15,2)
);

CREATE TABLE secao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE sefip (
  id INT NOT NULL PRIMARY KEY,
  codigo VARCHAR(6),
  descricao VARCHAR(200)
);

CREATE TABLE setor (
  id_setor INT NOT NULL,
  id_departamento INT,
  descricao VARCHAR(100)
);

CREATE TABLE temp_sefip (
  vInscricaoEmpresa_30 VARCHAR(14),
  vPISPASEPCI_30 VARCHAR(20),
  vDataAdmissao_30 DATE,
  vCategoriaTrabalhador_30 VARCHAR(2),
  vNomeTrabalhador_30 VARCHAR(150),
  vMatriculaEmpregado_30 VARCHAR(11),
  vNumeroCTPS_30 VARCHAR(20),
  vSerieCTPS_30 VARCHAR(10),
  vDataOpcao_30 DATE,
  vDataNascimento_30 DATE,
  vCBO_30 VARCHAR(10),
  vBaseCalculo13SalarioPrevSocialCompetencia_30 DECIMAL(15,2),
  vValorTotal_30 DECIMAL(15,2),
  vValorDesconto_30 DECIMAL(15,2),
  vValorFGTS08_30 DECIMAL(15,2),
  vValorFGTS02_30 DECIMAL(15,2),
  vOcorrencia_30 VARCHAR(20)
);

CREATE TABLE terceiro (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  pis_pasep VARCHAR(20),
  data_nascimento DATE,
  id_cbo INT
);

CREATE TABLE tipo_dependente (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipologradouro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sigla VARCHAR(10),
  descricao VARCHAR(50)
);
