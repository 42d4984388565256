-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE agentenocivo (
  id INT NOT NULL PRIMARY KEY,
  codigo VARCHAR(10),
  descricao VARCHAR(100)
);

CREATE TABLE autonomo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  orgao VARCHAR(20),
  data_nascimento DATE,
  sexo VARCHAR(20),
  estado_civil VARCHAR(20),
  id_raca INT,
  descricao_raca VARCHAR(100),
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_grau_instrucao INT,
  descricao_grau_instrucao VARCHAR(100),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  codTipoLogradouro INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  complemento VARCHAR(100),
  bairro VARCHAR(100),
  cep VARCHAR(10),
  id_estado INT,
  descricao_estado VARCHAR(50),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  data_admissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  dia_mes DOUBLE,
  calculo_mes_dia INT,
  id_centroCusto INT,
  id_horario INT,
  pis_pasep VARCHAR(20),
  id_categoria INT,
  descricao_categoria VARCHAR(100),
  ativo INT,
  sem_vinculo INT,
  gerar_sefip INT,
  casado_brasileiro VARCHAR(3),
  classificacao_estrangeiro INT,
  filhos_brasileiros VARCHAR(3),
  data_chegada DATE,
  cadastro_inicial VARCHAR(3),
  categoria_esocial INT,
  natureza_atividade INT,
  data_inicio_atividade DATE,
  data_fim_atividade DATE,
  dtAlteracao DATE
);

CREATE TABLE autonomo_agente_nocivo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_autonomo INT,
  dtIniCondicao DATE,
  dscAtivDes VARCHAR(100),
  codAgNoc VARCHAR(10),
  dscAgNoc TEXT,
  utilizEPC INT,
  eficEpc VARCHAR(1),
  utilizEPI INT,
  cpfRespFormatado VARCHAR(14),
  ideOC INT,
  nrOC VARCHAR(20),
  ufoc INT,
  doc_aval_epi VARCHAR(100)
);

CREATE TABLE autonomo_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_autonomo INT,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  data_nascimento DATE,
  pensao INT,
  valor_pensao DOUBLE,
  id_sexo INT,
  descricao_sexo VARCHAR(100),
  creche VARCHAR(3),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(100),
  deficiente INT,
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_estado INT,
  descricao_estado VARCHAR(100),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  tpDep INT,
  tpDep_descricao VARCHAR(100),
  depIrrf VARCHAR(1),
  depSf VARCHAR(1)
);

CREATE TABLE banco (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE bsmunicipio (
  codIBGE INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100),
  codIBGE_Estado INT
);

CREATE TABLE categoria (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE categoria_sefip (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE cbo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(200),
  cbo VARCHAR(10)
);

CREATE TABLE centrocusto (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE colaborador (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  orgao VARCHAR(20),
  id_estado_rg INT,
  data_emissao_rg DATE,
  data_nascimento DATE,
  sexo VARCHAR(1),
  estado_civil VARCHAR(20),
  id_raca INT,
  descricao_raca VARCHAR(50),
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(50),
  id_grau_instrucao INT,
  descricao_grau_instrucao VARCHAR(100),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50),
  ano_chegada VARCHAR(4),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  numero_titulo VARCHAR(20),
  zona_titulo VARCHAR(10),
  secao_titulo VARCHAR(10),
  nome_conjuge VARCHAR(100),
  cpf_conjuge VARCHAR(14),
  id_banco INT,
  agencia VARCHAR(10),
  conta VARCHAR(20),
  tipo_conta VARCHAR(1),
  codTipoLogradouro INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  complemento VARCHAR(100),
  bairro VARCHAR(100),
  cep VARCHAR(10),
  id_estado INT,
  descricao_estado VARCHAR(50),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  nome_pai VARCHAR(150),
  data_nascimento_pai DATE,
  cpf_pai VARCHAR(14),
  rg_pai VARCHAR(20),
  nome_mae VARCHAR(150),
  data_nascimento_mae DATE,
  cpf_mae VARCHAR(14),
  rg_mae VARCHAR(20),
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  data_admissao DATE,
  data_demissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT,
  CodTempoParcial INT,
  unidade_pagamento INT,
  id_centroCusto INT,
  id_horario INT,
  apontamento_automatico INT,
  entrada_almoco VARCHAR(5),
  saida_almoco VARCHAR(5),
  pis_pasep VARCHAR(20),
  data_pis DATE,
  id_banco_pis INT,
  id_departamento INT,
  descricao_departamento VARCHAR(100),
  id_setor INT,
  descricao_setor VARCHAR(100),
  id_secao INT,
  descricao_secao VARCHAR(100),
  id_sindicato INT,
  id_contrato INT,
  id_unidade_negocio INT,
  CodTipoAdmissao INT,
  CodRegimeJornada INT,
  CodTipoJornada INT,
  id_categoria INT,
  descricao_categoria VARCHAR(100),
  matricula VARCHAR(20),
  email VARCHAR(100),
  id_grupo INT,
  horario_entre_dias INT,
  dtAlteracao DATE,
  dtAlteracaoEndereco DATE,
  ColaboradorSemVinculo INT
);

CREATE TABLE colaborador_agente_nocivo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  dtIniCondicao DATE,
  dscAtivDes VARCHAR(100),
  codAgNoc VARCHAR(10),
  dscAgNoc TEXT,
  utilizEPC INT,
  eficEpc VARCHAR(1),
  utilizEPI INT,
  cpfRespFormatado VARCHAR(14),
  ideOC INT,
  nrOC VARCHAR(20),
  ufoc INT,
  doc_aval_epi VARCHAR(100)
);

CREATE TABLE colaborador_convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  data_nascimento DATE,
  parentesco VARCHAR(50),
  cpf VARCHAR(14),
  tipo INT,
  valor DECIMAL(15,2)
);

CREATE TABLE colaborador_evento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DOUBLE,
  tipo VARCHAR(20),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(20),
  fixo INT,
  ano_mes VARCHAR(6),
  dias_uteis INT,
  domingos_feriados INT,
  mes_referencia INT,
  valor_empresa DECIMAL(15,2),
  configuracaoAbono INT
);

CREATE TABLE colaborador_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  data_nascimento DATE,
  pensao INT,
  valor_pensao DOUBLE,
  id_sexo INT,
  descricao_sexo VARCHAR(20),
  creche VARCHAR(3),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(50),
  deficiente INT,
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_estado INT,
  descricao_estado VARCHAR(100),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  tpDep VARCHAR(5),
  tpDep_descricao VARCHAR(100),
  depIrrf VARCHAR(1),
  depSf VARCHAR(1)
);

CREATE TABLE colaborador_pensao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  cpf VARCHAR(14),
  sexo VARCHAR(20),
  dependente VARCHAR(3),
  id_banco INT,
  descricao_banco VARCHAR(100),
  agencia VARCHAR(20),
  conta VARCHAR(20),
  tipo_conta VARCHAR(1),
  tipo_pensao INT,
  descricao_tipo_pensao VARCHAR(100),
  percentual DOUBLE NOT NULL DEFAULT 0,
  data_inicio DATE,
  incidencias VARCHAR(6)
);

CREATE TABLE colaborador_transporte (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_transporte INT
);

CREATE TABLE configuracao (
  chave VARCHAR(100) NOT NULL PRIMARY KEY,
  valor VARCHAR(255)
);
INSERT INTO configuracao (chave, valor) VALUES
  ('calcular.arredondamento', 'N'),
  ('habilita.evento.dsr', 'N'),
  ('processo.calculo.folha', '');

CREATE TABLE contrato (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE deficiencia (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE departamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150)
);

CREATE TABLE estado (
  id INT NOT NULL PRIMARY KEY,
  codigo_estado INT,
  sigla VARCHAR(2),
  descricao VARCHAR(50)
);
INSERT INTO estado (id, codigo_estado, sigla) VALUES
  (11, 11, 'RO'), (12, 12, 'AC'), (13, 13, 'AM'), (14, 14, 'RR'), (15, 15, 'PA'), (16, 16, 'AP'), (17, 17, 'TO'), (21, 21, 'MA'), (22, 22, 'PI'),
  (23, 23, 'CE'), (24, 24, 'RN'), (25, 25, 'PB'), (26, 26, 'PE'), (27, 27, 'AL'), (28, 28, 'SE'), (29, 29, 'BA'), (31, 31, 'MG'), (32, 32, 'ES'),
  (33, 33, 'RJ'), (35, 35, 'SP'), (41, 41, 'PR'), (42, 42, 'SC'), (43, 43, 'RS'), (50, 50, 'MS'), (51, 51, 'MT'), (52, 52, 'GO'), (53, 53, 'DF');

CREATE TABLE evento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  tipo VARCHAR(1),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(1),
  valor DECIMAL(15,2),
  provento INT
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

CREATE TABLE grau_instrucao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE horario (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  hora1 VARCHAR(5),
  hora2 VARCHAR(5),
  hora3 VARCHAR(5),
  hora4 VARCHAR(5)
);

CREATE TABLE nacionalidade (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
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

CREATE TABLE regimejornada (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE secao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE setor (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_departamento INT,
  descricao_departamento VARCHAR(100),
  id_setor INT NOT NULL,
  descricao VARCHAR(100)
);

CREATE TABLE sindicato (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  cnpj_formatado VARCHAR(20)
);

CREATE TABLE terceiro (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  orgao VARCHAR(20),
  id_estado_rg INT,
  data_emissao_rg DATE,
  data_nascimento DATE,
  sexo VARCHAR(1),
  estado_civil VARCHAR(20),
  id_raca INT,
  descricao_raca VARCHAR(100),
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_grau_instrucao INT,
  descricao_grau_instrucao VARCHAR(100),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(100),
  ano_chegada VARCHAR(4),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  numero_titulo VARCHAR(20),
  zona_titulo VARCHAR(10),
  secao_titulo VARCHAR(10),
  nome_conjuge VARCHAR(100),
  cpf_conjuge VARCHAR(14),
  id_banco INT,
  agencia VARCHAR(20),
  conta VARCHAR(20),
  tipo_conta VARCHAR(1),
  codTipoLogradouro INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  complemento VARCHAR(100),
  bairro VARCHAR(100),
  cep VARCHAR(10),
  id_estado INT,
  descricao_estado VARCHAR(100),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  nome_pai VARCHAR(100),
  data_nascimento_pai DATE,
  cpf_pai VARCHAR(14),
  rg_pai VARCHAR(20),
  nome_mae VARCHAR(100),
  data_nascimento_mae DATE,
  cpf_mae VARCHAR(14),
  rg_mae VARCHAR(20),
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(100),
  data_admissao DATE,
  data_demissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT,
  CodTempoParcial INT,
  unidade_pagamento INT,
  id_centroCusto INT,
  pis_pasep VARCHAR(20),
  data_pis DATE,
  id_banco_pis INT,
  id_departamento INT,
  descricao_departamento VARCHAR(100),
  id_setor INT,
  descricao_setor VARCHAR(100),
  id_secao INT,
  descricao_secao VARCHAR(100),
  id_sindicato INT,
  id_contrato INT,
  id_unidade_negocio INT,
  CodTipoAdmissao INT,
  CodRegimeJornada INT,
  CodTipoJornada INT,
  id_categoria INT,
  descricao_categoria VARCHAR(100),
  tipo_terceiro INT,
  id_categoria_sefip INT,
  outros_vinculos VARCHAR(1),
  indicador_outros_vinculos INT,
  dtAlteracao DATE
);

CREATE TABLE terceiro_agente_nocivo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_terceiro INT,
  dtIniCondicao DATE,
  dscAtivDes VARCHAR(100),
  codAgNoc VARCHAR(10),
  dscAgNoc TEXT,
  utilizEPC INT,
  eficEpc VARCHAR(1),
  utilizEPI INT,
  cpfRespFormatado VARCHAR(14),
  ideOC INT,
  nrOC VARCHAR(20),
  ufoc INT,
  doc_aval_epi VARCHAR(100)
);

CREATE TABLE terceiro_convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_terceiro INT,
  nome VARCHAR(100),
  data_nascimento DATE,
  parentesco VARCHAR(50),
  cpf VARCHAR(14),
  tipo INT
);

CREATE TABLE terceiro_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_terceiro INT,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  data_nascimento DATE,
  pensao INT,
  valor_pensao DOUBLE,
  id_sexo INT,
  descricao_sexo VARCHAR(100),
  creche VARCHAR(3),
  id_nacionalidade INT,
  descricao_nacionalidade VARCHAR(100),
  deficiente INT,
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_estado INT,
  descricao_estado VARCHAR(100),
  id_municipio INT,
  descricao_municipio VARCHAR(100),
  tpDep INT,
  tpDep_descricao VARCHAR(100),
  depIrrf VARCHAR(1),
  depSf VARCHAR(1)
);

CREATE TABLE tipo_autonomo (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipo_dependente (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipoadmissao (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipojornada (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipologradouro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sigla VARCHAR(10),
  descricao VARCHAR(50)
);

CREATE TABLE transporte (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  tarifa DECIMAL(15,2)
);

CREATE TABLE unidade_negocio (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);
