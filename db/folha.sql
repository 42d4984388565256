-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE afastamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_autonomo INT,
  dataAfastamento DATE,
  dataRetorno DATE,
  data_fim_afastamento DATE,
  encerrar INT DEFAULT 0,
  id_motivo INT,
  descricao_motivo VARCHAR(150),
  id_sefip INT,
  observacao TEXT,
  mesmo_motivo VARCHAR(1),
  data_acidente DATE,
  codigo_tipoAcidente INT,
  hora_acidente VARCHAR(5),
  hora_trabalhadas VARCHAR(5),
  codigo_tipoCat INT,
  houve_obito VARCHAR(1),
  data_obito DATE,
  comunicado_policial VARCHAR(1),
  codigo_iniciativaCat INT,
  codigo_localAcidente INT,
  codigo_lateralidadeAtingida INT,
  codigo_parteAtingida INT,
  codigo_agenteCausadoro INT,
  codigo_geradoraAcidente INT,
  acidente_transito INT,
  medico VARCHAR(100),
  crm VARCHAR(20),
  descricao_uf_crm VARCHAR(2),
  data_atendimento DATE,
  horario_atendimento DATETIME,
  indicador_internacao VARCHAR(1),
  duracao_tratamento INT,
  indicador_afastamento VARCHAR(1),
  id_cid INT,
  tipo_estabilidade INT,
  data_inicial DATE,
  data_fim DATE
);

CREATE TABLE agente_causador (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE agentenocivo (
  id INT NOT NULL PRIMARY KEY,
  codigo VARCHAR(10),
  descricao VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1000 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_empresa INT,
  tipo_inscricao VARCHAR(20),
  inscricao VARCHAR(20),
  class_tributaria VARCHAR(20),
  cooperativa VARCHAR(20),
  construtora VARCHAR(20),
  desoneracao VARCHAR(20),
  registro_eletronico VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1000_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1005 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_empresa INT,
  tipo_inscricao VARCHAR(20),
  inscricao VARCHAR(20),
  cnae VARCHAR(20),
  rat VARCHAR(20),
  fap VARCHAR(20),
  rat_ajustado VARCHAR(20),
  jovem_aprendiz VARCHAR(20),
  deficiente VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1005_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1010 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo_rubrica VARCHAR(20),
  descricao_rubrica VARCHAR(100),
  tipo_rubrica VARCHAR(20),
  natureza_rubrica VARCHAR(20),
  incide_irrf VARCHAR(20),
  incide_fgts VARCHAR(20),
  incide_inss VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1010_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1020 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo_lotacao VARCHAR(20),
  tipo_lotacao VARCHAR(20),
  fpas VARCHAR(20),
  codigo_terceiros VARCHAR(20),
  tipo VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1020_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1030 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo_cargo VARCHAR(20),
  descricao_cargo VARCHAR(100),
  cbo VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1030_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1050 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo_horario VARCHAR(20),
  inicio_validade VARCHAR(20),
  hora_entrada VARCHAR(20),
  hora_saida VARCHAR(20),
  duracao VARCHAR(20),
  horario_flexivel VARCHAR(20),
  saida_intervalo VARCHAR(20),
  retorno_intervalo VARCHAR(20),
  duracao_intervalo VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1050_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1200 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula_colaborador VARCHAR(20),
  competencia VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1200_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1210 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula_colaborador VARCHAR(20),
  competencia VARCHAR(20),
  tipo_calculo VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1210_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1270 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo_inscricao VARCHAR(20),
  numero_inscricao VARCHAR(20),
  codigo_lotacao VARCHAR(20),
  vrBcCp00 DECIMAL(15,2),
  vrBcCp15 DECIMAL(15,2),
  vrBcCp20 DECIMAL(15,2),
  vrBcCp25 DECIMAL(15,2),
  vrBcCp13 DECIMAL(15,2),
  vrBcFgts DECIMAL(15,2),
  vrDescCP DECIMAL(15,2),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1270_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1280 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  retificacao VARCHAR(20),
  apuracao VARCHAR(20),
  competencia VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1280_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1298 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  competencia VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1298_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1299 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  competencia VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1299_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_1300 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cnpj_sindical VARCHAR(20),
  tipo_contribuicao VARCHAR(20),
  valor_contribuicao VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_1300_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2190 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100),
  matricula VARCHAR(20),
  cpf VARCHAR(20),
  data_nascimento DATE,
  data_admissao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2190_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2200 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_admissao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2200_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2205 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_alteracao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2205_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2206 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_alteracao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2206_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2210 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  cat VARCHAR(20),
  data_afastamento DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2210_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2220 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  id_monitoramento_saude VARCHAR(20),
  data_aso DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2220_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2230 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  tipo_arquivo VARCHAR(20),
  data_afastamento_retorno DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2230_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2240 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_inicio_condicao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2240_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2250 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_demissao DATE,
  dat_desligamento DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2250_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2299 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_desligamento DATE,
  dat_desligamento DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2299_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2300 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_inicio DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2300_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2306 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_alteracao DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2306_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_2399 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  matricula VARCHAR(20),
  data_termino DATE,
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_2399_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_3000 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipo_inscricao VARCHAR(20),
  inscricao VARCHAR(20),
  evento VARCHAR(20),
  id_lote_exclusao VARCHAR(100),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_3000_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_5002 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_origem VARCHAR(100),
  evento_origem VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_5002_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE arquivo_esocial_s_5003 (
  id INT AUTO_INCREMENT PRIMARY KEY,
  recibo_origem VARCHAR(100),
  evento_origem VARCHAR(20),
  usuario VARCHAR(50),
  data_geracao DATETIME,
  diretorio_geracao VARCHAR(500),
  nome_arquivo VARCHAR(100),
  codigo_geracao VARCHAR(10),
  descricao_geracao VARCHAR(500),
  codigo_retorno VARCHAR(10),
  descricao_retorno VARCHAR(200),
  data_envio DATETIME,
  data_retorno DATETIME,
  protocolo_envio VARCHAR(100),
  protocolo_retorno VARCHAR(100),
  id_lote VARCHAR(100)
);

CREATE TABLE arquivo_esocial_s_5003_inconsistencias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ocorrencia_codigo VARCHAR(20),
  ocorrencia_descricao VARCHAR(1000),
  status VARCHAR(50),
  id_evento VARCHAR(100),
  mensagem VARCHAR(500),
  id_lote VARCHAR(100),
  evento VARCHAR(10),
  data_evento DATETIME
);

CREATE TABLE autonomo (
  id INT AUTO_INCREMENT PRIMARY KEY,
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
  id_categoria INT,
  estado_civil VARCHAR(20),
  descricao_raca VARCHAR(100),
  descricao_deficiencia VARCHAR(100),
  descricao_grau_instrucao VARCHAR(100),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  calculo_mes_dia INT DEFAULT 0,
  id_horario INT,
  descricao_categoria VARCHAR(100),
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
  data_fim_atividade DATE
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

CREATE TABLE autonomo_evento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_autonomo INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1)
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
  descricao VARCHAR(255),
  idSefip INT,
  idEsocial INT
);

CREATE TABLE categoria_sefip (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);
INSERT INTO categoria_sefip (id, descricao) VALUES
  (1, 'Empregado'),
  (2, 'Trabalhador avulso'),
  (3, 'Trabalhador não vinculado ao RGPS, mas com direito ao FGTS'),
  (4, 'Empregado sob contrato de trabalho por prazo determinado (Lei nº 9.601/98)'),
  (5, 'Contribuinte individual - Diretor não empregado com FGTS'),
  (6, 'Empregado doméstico'),
  (7, 'Menor aprendiz (Lei nº 10.097/2000)'),
  (11, 'Contribuinte individual - Diretor não empregado e demais empresários sem FGTS'),
  (12, 'Demais agentes públicos'),
  (13, 'Contribuinte individual - Trabalhador autônomo, com contribuição sobre remuneração'),
  (14, 'Contribuinte individual - Trabalhador autônomo, com contribuição sobre salário-base'),
  (15, 'Contribuinte individual - Transportador autônomo, com contribuição sobre remuneração'),
  (16, 'Contribuinte individual - Transportador autônomo, com contribuição sobre salário-base'),
  (17, 'Contribuinte individual - Cooperado que presta serviços a empresas por intermédio de cooperativa'),
  (18, 'Contribuinte individual - Transportador cooperado que presta serviços por intermédio de cooperativa'),
  (19, 'Agente político'),
  (20, 'Servidor público ocupante exclusivamente de cargo em comissão'),
  (21, 'Servidor público titular de cargo efetivo, magistrado, membro do Ministério Público ou do Tribunal de Contas'),
  (22, 'Contribuinte individual - contratado por outro contribuinte individual'),
  (23, 'Contribuinte individual - Transportador autônomo contratado por outro contribuinte individual'),
  (24, 'Contribuinte individual - Cooperado que presta serviços a entidade beneficente isenta'),
  (25, 'Contribuinte individual - Transportador cooperado que presta serviços a entidade beneficente isenta'),
  (26, 'Dirigente sindical, em relação ao adicional pago pelo sindicato');

CREATE TABLE categoriaesocial (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);
INSERT INTO categoriaesocial (id, descricao) VALUES
  (101, 'Empregado - Geral'),
  (102, 'Empregado - Trabalhador rural por pequeno prazo'),
  (103, 'Empregado - Aprendiz'),
  (104, 'Empregado - Doméstico'),
  (105, 'Empregado - Contrato a termo firmado nos termos da Lei 9.601/1998'),
  (106, 'Trabalhador temporário - Contrato nos termos da Lei 6.019/1974'),
  (107, 'Empregado - Contrato de trabalho Verde e Amarelo'),
  (111, 'Empregado - Contrato de trabalho intermitente'),
  (201, 'Trabalhador avulso portuário'),
  (202, 'Trabalhador avulso não portuário'),
  (301, 'Servidor público titular de cargo efetivo'),
  (302, 'Servidor público ocupante de cargo exclusivo em comissão'),
  (303, 'Exercente de mandato eletivo'),
  (305, 'Servidor público indicado para conselho ou órgão deliberativo'),
  (306, 'Servidor público contratado por tempo determinado'),
  (401, 'Dirigente sindical'),
  (410, 'Trabalhador cedido'),
  (501, 'Dirigente sindical - Segurado especial'),
  (701, 'Contribuinte individual - Autônomo em geral'),
  (711, 'Contribuinte individual - Transportador autônomo de passageiros'),
  (712, 'Contribuinte individual - Transportador autônomo de carga'),
  (721, 'Contribuinte individual - Diretor não empregado, com FGTS'),
  (722, 'Contribuinte individual - Diretor não empregado, sem FGTS'),
  (723, 'Contribuinte individual - Empresário, sócio e membro de conselho'),
  (731, 'Contribuinte individual - Cooperado que presta serviços por intermédio de cooperativa de trabalho'),
  (734, 'Contribuinte individual - Transportador cooperado por intermédio de cooperativa de trabalho'),
  (738, 'Contribuinte individual - Cooperado filiado a cooperativa de produção'),
  (741, 'Contribuinte individual - Microempreendedor individual'),
  (751, 'Contribuinte individual - Magistrado classista temporário'),
  (761, 'Contribuinte individual - Associado eleito para direção de cooperativa'),
  (771, 'Contribuinte individual - Membro de conselho tutelar'),
  (781, 'Ministro de confissão religiosa ou membro de vida consagrada'),
  (901, 'Estagiário'),
  (902, 'Médico residente'),
  (903, 'Bolsista'),
  (904, 'Participante de curso de formação'),
  (905, 'Atleta não profissional em formação');

CREATE TABLE cbo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cbo VARCHAR(10),
  descricao VARCHAR(255),
  iniValid VARCHAR(7)
);

CREATE TABLE centrocusto (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE cid (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo_cid VARCHAR(10),
  descricao VARCHAR(255)
);

CREATE TABLE cipa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  dataEstabilidade DATE
);

CREATE TABLE colaborador (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(20),
  rg VARCHAR(20),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE,
  data_admissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT DEFAULT 0,
  id_categoria INT,
  pis_pasep VARCHAR(20),
  data_nascimento DATE,
  ano_chegada VARCHAR(4),
  estado_civil VARCHAR(20),
  dtAlteracao DATE,
  dtAlteracaoEndereco DATE,
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  id_grau_instrucao INT,
  descricao_grau_instrucao VARCHAR(100),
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
  dia_mes DOUBLE,
  id_banco INT,
  agencia VARCHAR(10),
  conta VARCHAR(20),
  data_demissao DATE,
  orgao VARCHAR(20),
  id_estado_rg INT,
  data_emissao_rg DATE,
  numero_titulo VARCHAR(20),
  zona_titulo VARCHAR(10),
  secao_titulo VARCHAR(10),
  nome_conjuge VARCHAR(100),
  cpf_conjuge VARCHAR(14),
  tipo_conta VARCHAR(1),
  complemento VARCHAR(100),
  data_nascimento_pai DATE,
  cpf_pai VARCHAR(14),
  rg_pai VARCHAR(20),
  data_nascimento_mae DATE,
  cpf_mae VARCHAR(14),
  rg_mae VARCHAR(20),
  CodTempoParcial INT,
  unidade_pagamento INT,
  apontamento_automatico INT,
  entrada_almoco VARCHAR(5),
  saida_almoco VARCHAR(5),
  data_pis DATE,
  id_banco_pis INT,
  id_sindicato INT,
  id_contrato INT,
  id_unidade_negocio INT,
  CodTipoAdmissao INT,
  CodRegimeJornada INT,
  CodTipoJornada INT,
  descricao_categoria VARCHAR(100),
  matricula VARCHAR(20),
  id_grupo INT,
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
  tipo INT,
  parentesco VARCHAR(50),
  cpf VARCHAR(14),
  valor DECIMAL(15,2)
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
  tipo VARCHAR(20),
  mes_referencia DATE,
  valor_empresa DECIMAL(15,2),
  configuracaoAbono INT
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
  descricao_nacionalidade VARCHAR(50),
  pensao INT,
  valor_pensao DOUBLE,
  creche VARCHAR(3),
  deficiente INT,
  id_deficiencia INT,
  descricao_deficiencia VARCHAR(100),
  id_estado INT,
  descricao_estado VARCHAR(100),
  id_municipio INT,
  descricao_municipio VARCHAR(100)
);

CREATE TABLE colaborador_pensao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  percentual DOUBLE NOT NULL DEFAULT 0,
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

CREATE TABLE configuracaoabono (
  id INT AUTO_INCREMENT PRIMARY KEY,
  tipoAbono VARCHAR(30),
  valorAbono DOUBLE,
  valorMaximoAbono DOUBLE,
  aumentarCadaAnoTrabalho INT
);
INSERT INTO configuracaoabono (tipoAbono, valorAbono, valorMaximoAbono, aumentarCadaAnoTrabalho) VALUES
  ('Anuênio', 1, 0, 1);

CREATE TABLE configuracoes_esocial (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ambiente VARCHAR(50),
  prefixo VARCHAR(10),
  certificado VARCHAR(255),
  senha_certificado VARCHAR(100),
  endereco_envio VARCHAR(255)
);

CREATE TABLE contrato (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE decimoterceiro (
  id_colaborador INT,
  nome VARCHAR(150),
  ano INT,
  ano_mes INT,
  parcela INT,
  dtPagto DATE,
  valorSalarioReceber DECIMAL(15,2),
  base_fgts DECIMAL(15,2),
  valor_fgts DECIMAL(15,2),
  id INT AUTO_INCREMENT PRIMARY KEY,
  cpf VARCHAR(20),
  rg VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  base_inss DECIMAL(15,2),
  base_irpf DECIMAL(15,2),
  valor_inss DECIMAL(15,2),
  valor_irpf DECIMAL(15,2),
  valor_salario_base DECIMAL(15,2),
  porcentagem DOUBLE,
  id_usuario INT,
  data_hora_usuario DATETIME
);

CREATE TABLE decimoterceiro_det (
  id_colaborador INT,
  ano INT,
  parcela INT,
  ano_mes INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  id INT AUTO_INCREMENT PRIMARY KEY,
  base_inss INT,
  base_fgts INT,
  base_irpf INT,
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(10),
  base_adicional_noturno INT,
  salarioBase DECIMAL(15,2),
  dtPagto DATE
);

CREATE TABLE deficiencia (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE departamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE diastrabalhado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  nome VARCHAR(150),
  adiantamento VARCHAR(1),
  dias_trabalhados INT
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150),
  sigla VARCHAR(20),
  cnpj VARCHAR(14),
  cnpj_formatado VARCHAR(20),
  nat_juridica VARCHAR(10),
  class_tributaria VARCHAR(2),
  cnae VARCHAR(10),
  fpas VARCHAR(3),
  rat VARCHAR(2),
  fap DECIMAL(15,4),
  data_inclusao DATE,
  ind_construtora INT,
  pequeno_porte INT,
  rat_dif_cnae VARCHAR(1),
  fap_dif_cnae DECIMAL(15,4),
  proc_rat_dif_cnae VARCHAR(1),
  proc_fap_dif_cnae VARCHAR(1),
  susp_rat_dif_cnae VARCHAR(21),
  susp_fap_dif_cnae VARCHAR(21),
  proc_dispensa_contr_apr VARCHAR(21),
  proc_dispensa_contr_pcd VARCHAR(21),
  descricao_logradouro VARCHAR(150),
  numero VARCHAR(20),
  descricao_bairro VARCHAR(100),
  cep VARCHAR(10),
  id_municipio VARCHAR(7),
  descricao_municipio VARCHAR(100),
  descricao_estado VARCHAR(2),
  nomePessoaContato VARCHAR(100),
  cpfPessoaContato VARCHAR(14),
  dddFoneContato VARCHAR(3),
  foneContato VARCHAR(10)
);

CREATE TABLE emprestimo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nomeBanco VARCHAR(100),
  parcelas INT,
  finalizado INT NOT NULL DEFAULT 0
);

CREATE TABLE emprestimodetalhe (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_emprestimo INT,
  id_colaborador INT,
  parcela INT,
  ano_mes INT,
  prestacao DECIMAL(15,2),
  prestacaoPago INT NOT NULL DEFAULT 0
);

CREATE TABLE entidadeeducativa (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150)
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
  tipo_calculo VARCHAR(1),
  provento INT,
  valor DECIMAL(15,2),
  base_calculo VARCHAR(50),
  codigo_tabela03 VARCHAR(10),
  data_inclusao DATE,
  base_inss INT DEFAULT 0,
  base_fgts INT DEFAULT 0,
  base_irpf INT DEFAULT 0,
  base_adicional_noturno INT DEFAULT 0,
  base_adicional_ferias INT DEFAULT 0,
  base_periculosidade INT DEFAULT 0,
  habilitar_calculo_repouso INT DEFAULT 0,
  base_salarioFamilia INT DEFAULT 0,
  vrBcCp15 INT DEFAULT 0,
  vrBcCp20 INT DEFAULT 0,
  vrBcCp25 INT DEFAULT 0
);
INSERT INTO evento (id, descricao, tipo, base_calculo, tipo_calculo, valor, provento, base_inss, base_fgts, base_irpf, base_adicional_noturno, base_periculosidade, base_salarioFamilia) VALUES
  (1, 'Salário Base Mensalista', 'P', 'Salário Base', 'V', 0, 1, 1, 1, 1, 1, 1, 1),
  (2, 'INSS', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0, 0, 0),
  (3, 'IRRF', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0, 0, 0),
  (4, 'Faltas', 'D', 'Horas', 'P', 0, 0, 1, 1, 1, 0, 0, 0),
  (5, 'Salário Família', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (6, 'FGTS', 'N', 'Salário Base', 'P', 8, 0, 0, 0, 0, 0, 0, 0),
  (7, 'Anuênio', 'P', 'Salário Base', 'P', 1, 1, 1, 1, 1, 0, 0, 1),
  (8, 'Adicional Noturno 20%', 'P', 'Horas', 'P', 20, 1, 1, 1, 1, 0, 0, 1),
  (11, 'D.S.R. s/ Variáveis', 'P', 'Horas', 'P', 0, 1, 1, 1, 1, 0, 0, 1),
  (12, 'Periculosidade', 'P', 'Salário Base', 'P', 30, 1, 1, 1, 1, 0, 0, 1),
  (13, 'Hora Extra 50%', 'P', 'Horas', 'P', 50, 1, 1, 1, 1, 0, 0, 1),
  (14, 'Hora Extra 100%', 'P', 'Horas', 'P', 100, 1, 1, 1, 1, 0, 0, 1),
  (15, 'Adiantamento Salarial', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (44, 'Adicional Insalubridade', 'P', 'Salário Base', 'P', 20, 1, 1, 1, 1, 0, 0, 1),
  (55, 'Arredondamento', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (59, 'Pró-Labore', 'P', 'Salário Base', 'V', 0, 1, 1, 0, 1, 0, 0, 0),
  (64, 'Serviço Autônomo', 'P', 'Salário Base', 'V', 0, 1, 1, 0, 1, 0, 0, 0),
  (85, 'Empréstimo Consignado', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (86, 'Vale Transporte', 'D', 'Salário Base', 'P', 6, 0, 0, 0, 0, 0, 0, 0),
  (162, 'Assistência Médica Dependente', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (163, 'Assistência Médica Titular', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (164, 'Assistência Médica Agregado', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (216, 'Atraso', 'D', 'Horas', 'P', 0, 0, 1, 1, 1, 0, 0, 0),
  (231, 'Sobreaviso', 'P', 'Horas', 'P', 0, 1, 1, 1, 1, 0, 0, 1),
  (232, 'Desconto Suspensão', 'D', 'Horas', 'P', 0, 0, 1, 1, 1, 0, 0, 0),
  (327, 'Estouro do mês', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (328, 'Estouro do mês anterior', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (420, 'Repouso Remunerado', 'P', 'Salário Base', 'V', 0, 1, 1, 1, 1, 0, 0, 1),
  (599, 'Arredondamento pagto anterior', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (917, 'Pensão Alimentícia', 'D', 'Salário Base', 'P', 0, 0, 0, 0, 0, 0, 0, 0),
  (998, 'Salário Mensalista Afastado Pago', 'P', 'Horas', 'P', 0, 1, 1, 1, 1, 0, 1, 1),
  (1000, 'Participação nos Lucros (PPR)', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (1001, 'Empréstimo Folha', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (1002, 'Devolução Empréstimo Folha', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0),
  (1010, 'Auxílio Doença superior a 15 dias', 'P', 'Salário Base', 'V', 0, 1, 0, 0, 0, 0, 0, 0),
  (1020, 'Estorno Auxílio Doença superior a 15 dias', 'D', 'Salário Base', 'V', 0, 0, 0, 0, 0, 0, 0, 0);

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
  recibo VARCHAR(100),
  Observacao VARCHAR(500)
);

CREATE TABLE fechamento_competencia (
  id INT AUTO_INCREMENT PRIMARY KEY,
  mes VARCHAR(2),
  ano VARCHAR(4),
  fechado INT,
  abertura DATE,
  fechamento DATE,
  nome_abertura VARCHAR(100),
  cod_usuario_abertura INT,
  login_usuario_abertura VARCHAR(50),
  nome_fechamento VARCHAR(100),
  cod_usuario_fechamento INT,
  login_usuario_fechamento VARCHAR(50)
);

CREATE TABLE feriado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100),
  dia INT,
  id_mes INT,
  descricao_mes VARCHAR(20)
);

CREATE TABLE ferias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  periodo_aquisitivo_inicial DATE,
  periodo_aquisitivo_final DATE,
  periodo_ferias_inicial DATE,
  periodo_ferias_final DATE,
  periodo_abono_inicial DATE,
  periodo_abono_final DATE,
  base_calculo DECIMAL(15,2),
  salario_base DECIMAL(15,2),
  faltas INT,
  abono INT,
  adiantar_13 INT,
  retorno DATE,
  pagamento DATE,
  dias INT,
  valor_media DECIMAL(15,2),
  base_calculo_inss DECIMAL(15,2),
  base_calculo_irpf DECIMAL(15,2),
  base_calculo_fgts DECIMAL(15,2),
  valorSalarioReceber DECIMAL(15,2),
  ano_mes VARCHAR(6)
);

CREATE TABLE ferias_aviso (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  periodo_aquisitivo_inicial DATE,
  periodo_aquisitivo_final DATE,
  periodo_ferias_inicial DATE,
  periodo_ferias_final DATE,
  data_aviso DATE
);

CREATE TABLE ferias_controle (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ferias_finalizada VARCHAR(1),
  total_dias_ferias INT,
  periodo_aquisitivo_inicial DATE,
  periodo_aquisitivo_final DATE,
  abono INT NOT NULL DEFAULT 0
);

CREATE TABLE ferias_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_ferias INT,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(150),
  tipo VARCHAR(1),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  base_inss INT,
  base_irpf INT,
  periodoTexto VARCHAR(30),
  ano_mes INT
);

CREATE TABLE ferias_empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_ferias INT,
  valorTotal DECIMAL(15,2),
  empresa VARCHAR(150),
  endereco VARCHAR(150),
  numero VARCHAR(20),
  cidade VARCHAR(100),
  dataExtenso VARCHAR(150),
  valorExtenso VARCHAR(500)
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
  valorBaseFgts DECIMAL(15,2),
  salario_base DECIMAL(15,2),
  valorBaseInss DECIMAL(15,2),
  valorBaseIrpf DECIMAL(15,2),
  valorLiquidoReceber DECIMAL(15,2)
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
  ordem INT,
  dtPagto DATE
);

CREATE TABLE folha_det (
  ano_mes INT,
  mes_ano_formatado VARCHAR(10),
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  id INT AUTO_INCREMENT PRIMARY KEY,
  base_adicional_ferias INT,
  id_folha INT,
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(10),
  dtPagto DATE,
  vrBcCp15 INT,
  vrBcCp20 INT,
  vrBcCp25 INT,
  base_inss INT,
  base_fgts INT,
  base_irpf INT,
  base_adicional_noturno INT,
  arquivo_s1220_enviado INT DEFAULT 0,
  tipo_funcionario VARCHAR(1),
  mes_referencia DATE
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
  base_irpf_adiantamento DECIMAL(15,2),
  base_pis DECIMAL(15,2)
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

CREATE TABLE geradora_acidente (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE grau_instrucao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE grupo (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  id_horario INT
);

CREATE TABLE historico_conta (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE horario (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  hora1 VARCHAR(5),
  hora2 VARCHAR(5),
  hora3 VARCHAR(5),
  hora4 VARCHAR(5)
);

CREATE TABLE inss (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  Valor_Teto DECIMAL(15,2),
  descricao VARCHAR(20)
);

CREATE TABLE inss_detalhe (
  id INT NOT NULL,
  id_inss INT NOT NULL,
  descricao_legislacao VARCHAR(255),
  data_publicacao DATE,
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DECIMAL(15,2),
  PRIMARY KEY (id_inss, id),
  KEY (id_inss)
);

CREATE TABLE irpf (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(6),
  deducao_dep DECIMAL(15,2)
);

CREATE TABLE irpf_detalhe (
  id INT NOT NULL,
  id_irpf INT NOT NULL,
  descricao VARCHAR(255),
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DECIMAL(15,2),
  valor_deduzir DECIMAL(15,2),
  KEY (id_irpf)
);

CREATE TABLE lancamento_autonomo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_autonomo INT,
  ano_mes VARCHAR(6),
  nome VARCHAR(100),
  cpf VARCHAR(14),
  id_cbo VARCHAR(10),
  descricao_cbo VARCHAR(150),
  valorPagamento DECIMAL(15,2),
  pis_pasep VARCHAR(20),
  valorReceber DECIMAL(15,2),
  dataExtenso VARCHAR(150),
  valorExtenso TEXT
);

CREATE TABLE lancamento_autonomo_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes VARCHAR(6),
  id_Lancamento INT,
  id_autonomo INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_inss INT,
  base_irpf INT,
  mes_ano_formatado VARCHAR(7),
  tipo_calculo VARCHAR(1)
);

CREATE TABLE memoria (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  id_evento INT,
  id_evento_memoria INT,
  valor_memoria DECIMAL(15,2)
);

CREATE TABLE memoria_13_salario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  parcela INT
);

CREATE TABLE memoria_formula (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  id_evento INT,
  formula TEXT,
  formula_resultado TEXT
);

CREATE TABLE memoria_formula_13_salario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  id_evento INT,
  parcela INT,
  formula TEXT,
  formula_resultado TEXT
);

CREATE TABLE monitoramento_saude (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  tpExameOcup VARCHAR(5),
  dtAso DATE,
  resAso INT,
  dtExame DATE,
  procRealizado VARCHAR(10),
  obsProc VARCHAR(200),
  ordExame INT,
  indResult INT,
  nmMed VARCHAR(100),
  nrCRM VARCHAR(20),
  ufCRM VARCHAR(2),
  nome VARCHAR(150),
  dtProximoExame DATE,
  id_ufCrm INT
);

CREATE TABLE motivo_afastamento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255),
  codigo_sefip INT DEFAULT 0
);

CREATE TABLE motivo_desligamento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);
INSERT INTO motivo_desligamento (id, descricao) VALUES
  (1, 'Rescisão com justa causa, por iniciativa do empregador'),
  (2, 'Rescisão sem justa causa, por iniciativa do empregador'),
  (3, 'Rescisão antecipada do contrato a termo por iniciativa do empregador'),
  (4, 'Rescisão antecipada do contrato a termo por iniciativa do empregado'),
  (5, 'Rescisão por culpa recíproca'),
  (6, 'Rescisão por término do contrato a termo'),
  (7, 'Rescisão do contrato de trabalho por iniciativa do empregado'),
  (10, 'Rescisão por falecimento do empregado'),
  (17, 'Rescisão indireta do contrato de trabalho'),
  (33, 'Rescisão por acordo entre as partes (art. 484-A da CLT)');

CREATE TABLE motivo_reajuste (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE nacionalidade (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE ocorrenciaPonto (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE parte_atingida (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE plano_saude (
  id INT NOT NULL PRIMARY KEY,
  razao_social VARCHAR(150),
  cnpj VARCHAR(14),
  cnpj_formatado VARCHAR(18),
  registro_ans VARCHAR(20),
  ativo INT
);

CREATE TABLE plano_saude_reembolso (
  id INT AUTO_INCREMENT PRIMARY KEY,
  data_reembolso DATE,
  ano_mes INT,
  id_colaborador INT,
  id_colaborador_convenio INT,
  valor_reembolso DECIMAL(15,2),
  nome VARCHAR(150),
  cpf VARCHAR(11),
  cnpj VARCHAR(14),
  id_plano_saude INT
);

CREATE TABLE ppr (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  ano_mes_formatado VARCHAR(7),
  valor1 DECIMAL(15,2),
  aliquota1 DECIMAL(15,2),
  deduzir1 DECIMAL(15,2),
  valor2 DECIMAL(15,2),
  aliquota2 DECIMAL(15,2),
  deduzir2 DECIMAL(15,2),
  valor3 DECIMAL(15,2),
  aliquota3 DECIMAL(15,2),
  deduzir3 DECIMAL(15,2),
  valor4 DECIMAL(15,2),
  aliquota4 DECIMAL(15,2),
  deduzir4 DECIMAL(15,2),
  valor5 DECIMAL(15,2),
  aliquota5 DECIMAL(15,2),
  deduzir5 DECIMAL(15,2)
);

CREATE TABLE provisao_13_salario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano INT,
  base_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  irrf DECIMAL(15,2) NOT NULL DEFAULT 0,
  pensao DECIMAL(15,2) NOT NULL DEFAULT 0,
  sn DECIMAL(15,2) NOT NULL DEFAULT 0,
  fgts_anterior DECIMAL(15,2) NOT NULL DEFAULT 0,
  inss_anterior DECIMAL(15,2) NOT NULL DEFAULT 0,
  pensao_anterior DECIMAL(15,2) NOT NULL DEFAULT 0,
  irrf_anterior DECIMAL(15,2) NOT NULL DEFAULT 0,
  sn_anterior DECIMAL(15,2) NOT NULL DEFAULT 0
);

CREATE TABLE raca (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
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

CREATE TABLE reajuste_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_motivo INT
);

CREATE TABLE regimejornada (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE rel_encargos_empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  base_fgts DECIMAL(15,2),
  valor_fgts DECIMAL(15,2),
  salario_familia DECIMAL(15,2)
);

CREATE TABLE rel_encargos_inss (
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100),
  tipo VARCHAR(20),
  tipo_funcionario VARCHAR(1),
  id INT AUTO_INCREMENT PRIMARY KEY,
  base_calculo DECIMAL(15,2),
  teto DECIMAL(15,2),
  taxa DOUBLE,
  valor DECIMAL(15,2),
  base_total DECIMAL(15,2),
  salario_familia DECIMAL(15,2),
  outros DECIMAL(15,2),
  id_faixa INT,
  excedente DECIMAL(15,2),
  tipo_funcionario_descricao VARCHAR(30)
);

CREATE TABLE rel_fgts (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_tipo INT,
  nome VARCHAR(150),
  fgts_base DECIMAL(15,2),
  taxa DOUBLE,
  ano_mes_formatado VARCHAR(7),
  fgts_valor DECIMAL(15,2),
  tipo VARCHAR(30),
  ano_mes INT
);

CREATE TABLE rel_irrf (
  ano_mes INT,
  mes_pagamento VARCHAR(7),
  id_colaborador INT,
  nome VARCHAR(150),
  tipo VARCHAR(30),
  tipo_funcionario VARCHAR(10),
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_registro INT,
  mes_referencia VARCHAR(7),
  data_pagamento DATE,
  base_calculo DECIMAL(15,2),
  abatimentos DECIMAL(15,2),
  numero_dependentes INT,
  dependentes DECIMAL(15,2),
  taxa DOUBLE,
  deducao DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo_funcionario_descricao VARCHAR(50),
  pensao DECIMAL(15,2)
);

CREATE TABLE rel_liquidos (
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100),
  mes_descricao VARCHAR(30),
  valor DECIMAL(15,2),
  tipo_funcionario VARCHAR(1)
);

CREATE TABLE rel_pis (
  id_colaborador INT,
  ano_mes INT,
  tipo VARCHAR(20),
  nome VARCHAR(100),
  mes_ano_formatado VARCHAR(7),
  base DECIMAL(15,2),
  pis DECIMAL(15,2),
  tipo_funcionario VARCHAR(1),
  tipo_descricao VARCHAR(50),
  id INT AUTO_INCREMENT PRIMARY KEY
);

CREATE TABLE rel_provisao_13salario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  mes INT,
  ano INT,
  avos INT,
  salario DECIMAL(15,2),
  provisao_mes DECIMAL(15,2),
  provisao_acumulada DECIMAL(15,2),
  inss DECIMAL(15,2),
  fgts DECIMAL(15,2)
);

CREATE TABLE rel_provisao_ferias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  mes_ano_formatado VARCHAR(7),
  mes INT,
  ano INT,
  ano_mes INT,
  vc INT NOT NULL DEFAULT 0,
  contadorAdicional INT NOT NULL DEFAULT 0,
  somaAdicional DECIMAL(15,2) NOT NULL DEFAULT 0,
  acumulada_provissao DECIMAL(15,2) NOT NULL DEFAULT 0,
  acumulada_inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  acumulada_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  acumulada_pis DECIMAL(15,2) NOT NULL DEFAULT 0,
  acumulada_13 DECIMAL(15,2) NOT NULL DEFAULT 0,
  anterior_provissao DECIMAL(15,2) NOT NULL DEFAULT 0,
  anterior_inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  anterior_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  anterior_pis DECIMAL(15,2) NOT NULL DEFAULT 0,
  anterior_13 DECIMAL(15,2) NOT NULL DEFAULT 0,
  provisionar_provissao DECIMAL(15,2) NOT NULL DEFAULT 0,
  provisionar_inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  provisionar_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  provisionar_pis DECIMAL(15,2) NOT NULL DEFAULT 0,
  provisionar_13 DECIMAL(15,2) NOT NULL DEFAULT 0
);

CREATE TABLE rel_resumo (
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2)
);

CREATE TABLE relogio_cadastro (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE relogio_horarios (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  data DATE,
  id_diaSemana INT,
  nome_diaSemana VARCHAR(20),
  id_ocorrencia INT,
  descricao_ocorrencia VARCHAR(100),
  ano_mes VARCHAR(6),
  ponto1 VARCHAR(5),
  ponto2 VARCHAR(5),
  ponto3 VARCHAR(5),
  ponto4 VARCHAR(5),
  ponto5 VARCHAR(5),
  ponto6 VARCHAR(5),
  ponto7 VARCHAR(5),
  ponto8 VARCHAR(5),
  ponto9 VARCHAR(5),
  ponto10 VARCHAR(5),
  observacao VARCHAR(255)
);

CREATE TABLE relogioConfiguracao (
  id_modelo INT NOT NULL PRIMARY KEY,
  descricao_modelo VARCHAR(100),
  posicao_tipo_marcacao INT,
  tamanho_tipo_marcacao INT,
  posicao_data INT,
  tamanho_data INT,
  posicao_hora INT,
  tamanho_hora INT,
  posicao_pis INT,
  tamanho_pis INT
);

CREATE TABLE rescisao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  salario DECIMAL(15,2),
  data_admissao DATE,
  data_demissao DATE,
  data_pagamento DATE,
  data_exame DATE,
  crm_medico BIGINT,
  estado_crm INT,
  id_aviso INT,
  data_aviso DATE,
  dias_aviso INT,
  aviso_pago INT,
  total_aviso INT,
  id_fgts INT,
  mtvDeslig VARCHAR(2),
  saldoFGTS DECIMAL(15,2),
  depositarFGTS DECIMAL(15,2),
  descricao_simplificada VARCHAR(150),
  aviso_previo_empregador INT,
  sem_aviso_previo INT,
  ferias_vencidas INT,
  ferias_proporcionais INT,
  dispensaSemJustaCausa INT,
  dispensaComJustaCausa INT,
  multaFGTS DECIMAL(15,2),
  recolhimentoFgtsRealizado VARCHAR(1)
);

CREATE TABLE rescisao_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_rescisao INT,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  data_pagamento DATE,
  ano_mes VARCHAR(6),
  dtPagto DATE
);

CREATE TABLE rescisao_evento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes VARCHAR(6),
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(1)
);

CREATE TABLE rpa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  nome VARCHAR(100),
  data_pagamento DATE,
  id_terceiro INT,
  base_inss DECIMAL(15,2),
  valor_inss DECIMAL(15,2),
  mes_ano VARCHAR(7),
  valor_bruto DECIMAL(15,2),
  valor_iss DECIMAL(15,2),
  descontos DECIMAL(15,2),
  base_irrf DECIMAL(15,2),
  valor_irrf DECIMAL(15,2),
  deducao DECIMAL(15,2),
  faixa DOUBLE,
  valor_liquido DECIMAL(15,2),
  dependente INT,
  valor_dependente DECIMAL(15,2),
  obs TEXT,
  valor_extenso TEXT,
  cod_receita VARCHAR(10)
);

CREATE TABLE rubricasfolha (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100),
  descricao VARCHAR(255),
  dt_inicio DATE,
  termino INT,
  dt_final DATE
);

CREATE TABLE salario_familia (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  valor DECIMAL(15,2)
);
INSERT INTO salario_familia (ano_mes, faixa_inicial, faixa_final, valor) VALUES
  (202501, 0, 1906.04, 65.00);

CREATE TABLE salario_minimo (
  ano_mes INT NOT NULL PRIMARY KEY,
  valor DECIMAL(15,2)
);

CREATE TABLE secao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE sefip (
  id INT AUTO_INCREMENT PRIMARY KEY,
  codigo VARCHAR(6),
  descricao VARCHAR(255)
);

CREATE TABLE setor (
  id_setor INT NOT NULL,
  id_departamento INT,
  descricao VARCHAR(100),
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao_departamento VARCHAR(100)
);

CREATE TABLE sindicato (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  cnpj_formatado VARCHAR(20),
  cnpj VARCHAR(14),
  vlrContribSind DECIMAL(15,2)
);

CREATE TABLE tabela_fgts (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150),
  codigo_fgts VARCHAR(5),
  codigo_trct VARCHAR(5),
  codigo_saque_fgts VARCHAR(5),
  multa INT
);
INSERT INTO tabela_fgts (id, descricao, codigo_fgts, codigo_trct, codigo_saque_fgts, multa) VALUES
  (1, 'Dispensa sem justa causa, por iniciativa do empregador', 'I1', 'SJ2', '01', 40),
  (2, 'Dispensa por justa causa, por iniciativa do empregador', 'H', 'JC2', '', 0),
  (3, 'Pedido de demissão', 'J', 'SJ1', '', 0),
  (4, 'Término do contrato por prazo determinado', 'I3', 'FT1', '04', 0);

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
  id_cbo INT,
  rg VARCHAR(20),
  orgao VARCHAR(20),
  id_estado_rg INT,
  data_emissao_rg DATE,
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
  descricao_cbo VARCHAR(100),
  data_admissao DATE,
  data_demissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT DEFAULT 0,
  CodTempoParcial INT,
  unidade_pagamento INT,
  id_centroCusto INT,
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
  dtAlteracao DATE,
  dia_mes INT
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
  descricao VARCHAR(100),
  nome_rubrica VARCHAR(100)
);

CREATE TABLE tipo_aviso (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150)
);
INSERT INTO tipo_aviso (id, descricao) VALUES
  (1, 'Aviso prévio trabalhado'),
  (2, 'Aviso prévio trabalhado com redução de 2 horas diárias'),
  (3, 'Aviso prévio trabalhado com redução de 7 dias corridos'),
  (4, 'Sem aviso prévio'),
  (5, 'Aviso prévio indenizado');

CREATE TABLE tipo_dependente (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipoadmissao (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipoExameOcupacional (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);
INSERT INTO tipoExameOcupacional (id, descricao) VALUES
  (0, 'Exame médico admissional'),
  (1, 'Exame médico periódico'),
  (2, 'Exame médico de retorno ao trabalho'),
  (3, 'Exame médico de mudança de função ou de riscos ocupacionais'),
  (4, 'Exame médico de monitoração pontual'),
  (9, 'Exame médico demissional');

CREATE TABLE tipojornada (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE tipologradouro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  sigla VARCHAR(10),
  descricao VARCHAR(50)
);

CREATE TABLE tipoProcedimentoRealizado (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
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

CREATE TABLE veiculos.colaborador_salario (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  salario_vantagens DECIMAL(15,2),
  ferias DECIMAL(15,2),
  um_terco DECIMAL(15,2),
  inss DECIMAL(15,2),
  fgts DECIMAL(15,2),
  pis DECIMAL(15,2),
  conv_medico DECIMAL(15,2),
  conv_odonto DECIMAL(15,2),
  seguro_vida DECIMAL(15,2),
  vale_alimentacao DECIMAL(15,2),
  horas_mes DOUBLE,
  remuneracao_hora DOUBLE,
  decimo_terceiro DECIMAL(15,2),
  encargos_hora DOUBLE,
  beneficios_hora DOUBLE,
  custo_hora DOUBLE,
  importado VARCHAR(20)
);
