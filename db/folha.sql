-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE afastamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  dataAfastamento DATE,
  dataRetorno DATE,
  id_motivo INT,
  observacao VARCHAR(500),
  data_acidente DATE,
  codigo_tipoAcidente VARCHAR(20),
  hora_acidente VARCHAR(10),
  hora_trabalhadas VARCHAR(10),
  codigo_tipoCat VARCHAR(10),
  houve_obito INT,
  data_obito DATE,
  comunicado_policial INT,
  codigo_geradoraAcidente VARCHAR(20),
  codigo_iniciativaCat VARCHAR(10),
  codigo_localAcidente VARCHAR(10),
  codigo_parteAtingida VARCHAR(20),
  codigo_lateralidadeAtingida VARCHAR(10),
  codigo_agenteCausadoro VARCHAR(20),
  medico VARCHAR(100),
  crm VARCHAR(20),
  descricao_uf_crm VARCHAR(2),
  data_atendimento DATE,
  horario_atendimento VARCHAR(10),
  indicador_internacao VARCHAR(5),
  duracao_tratamento VARCHAR(10),
  indicador_afastamento VARCHAR(5),
  id_cid VARCHAR(10)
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

CREATE TABLE cbo (
  id INT NOT NULL PRIMARY KEY,
  cbo VARCHAR(10),
  descricao VARCHAR(200),
  iniValid VARCHAR(7)
);

CREATE TABLE colaborador (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  pis_pasep VARCHAR(14),
  sexo VARCHAR(1),
  id_raca INT,
  estado_civil INT,
  id_grau_instrucao INT,
  data_nascimento DATE,
  id_nacionalidade INT,
  codTipoLogradouro INT,
  logradouro VARCHAR(100),
  numero VARCHAR(10),
  complemento VARCHAR(50),
  bairro VARCHAR(60),
  cep VARCHAR(10),
  id_municipio VARCHAR(10),
  id_estado INT,
  data_admissao DATE,
  data_demissao DATE,
  dtAlteracao DATE,
  CodTipoAdmissao INT,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  CodRegimeJornada INT,
  CodTempoParcial INT,
  CodTipoJornada INT,
  id_sindicato INT,
  id_cbo INT,
  descricao_cbo VARCHAR(200),
  id_grupo INT,
  nome_mae VARCHAR(100),
  nome_pai VARCHAR(100),
  id_deficiencia INT,
  descricao_departamento VARCHAR(100),
  ColaboradorSemVinculo INT,
  id_categoria INT,
  id_contrato INT
);

CREATE TABLE colaborador_agente_nocivo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  dtIniCondicao DATE,
  dscAtivDes VARCHAR(200),
  codAgNoc VARCHAR(20),
  dscAgNoc VARCHAR(200),
  utilizEPC VARCHAR(5),
  eficEpc VARCHAR(5),
  utilizEPI VARCHAR(5),
  doc_aval_epi VARCHAR(50),
  cpfRespFormatado VARCHAR(14),
  ideOC VARCHAR(5),
  nrOC VARCHAR(20),
  ufoc INT
);

CREATE TABLE colaborador_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  tpDep VARCHAR(2),
  nome VARCHAR(100),
  data_nascimento DATE,
  cpf VARCHAR(14),
  depIRRF VARCHAR(1),
  depSF VARCHAR(1),
  deficiente INT
);

CREATE TABLE configuracao (
  chave VARCHAR(100) NOT NULL PRIMARY KEY,
  valor VARCHAR(255)
);
INSERT INTO configuracao (chave, valor) VALUES
  ('calcular.arredondamento', 'N'),
  ('habilita.evento.dsr', 'N'),
  ('processo.calculo.folha', '');

CREATE TABLE configuracoes_esocial (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ambiente VARCHAR(50),
  prefixo VARCHAR(10),
  certificado VARCHAR(255),
  senha_certificado VARCHAR(100),
  endereco_envio VARCHAR(255)
);

CREATE TABLE decimoterceiro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano VARCHAR(4),
  parcela INT,
  cpf VARCHAR(14),
  dtPagto DATE
);

CREATE TABLE decimoterceiro_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano VARCHAR(4),
  ano_mes VARCHAR(6),
  parcela INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  dtPagto DATE
);

CREATE TABLE deficiencia (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150),
  cnpj VARCHAR(14),
  cnpj_formatado VARCHAR(18),
  nat_juridica VARCHAR(10),
  class_tributaria VARCHAR(5),
  ind_construtora VARCHAR(5),
  pequeno_porte VARCHAR(5),
  data_inclusao DATE,
  cnae VARCHAR(10),
  rat VARCHAR(10),
  fap VARCHAR(10),
  rat_dif_cnae VARCHAR(10),
  fap_dif_cnae VARCHAR(10),
  proc_rat_dif_cnae VARCHAR(20),
  proc_fap_dif_cnae VARCHAR(20),
  susp_rat_dif_cnae VARCHAR(20),
  susp_fap_dif_cnae VARCHAR(20),
  proc_dispensa_contr_apr VARCHAR(20),
  proc_dispensa_contr_pcd VARCHAR(20),
  fpas VARCHAR(10),
  descricao_logradouro VARCHAR(100),
  numero VARCHAR(10),
  cep VARCHAR(10),
  id_municipio VARCHAR(10),
  descricao_estado VARCHAR(2)
);

CREATE TABLE estado (
  codigo_estado INT NOT NULL PRIMARY KEY,
  sigla VARCHAR(2),
  descricao VARCHAR(50)
);

CREATE TABLE evento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  tipo VARCHAR(1),
  codigo_tabela03 VARCHAR(10),
  data_inclusao DATE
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
  recibo VARCHAR(100),
  Observacao VARCHAR(500)
);

CREATE TABLE ferias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes VARCHAR(6),
  periodo_ferias_inicial DATE,
  periodo_aquisitivo_inicial DATE,
  periodo_aquisitivo_final DATE,
  valorSalarioReceber DECIMAL(15,2),
  pagamento DATE
);

CREATE TABLE folha (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes VARCHAR(6),
  cpf VARCHAR(14),
  dtPagto DATE
);

CREATE TABLE folha_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_folha INT,
  id_colaborador INT,
  ano_mes VARCHAR(6),
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  dtPagto DATE,
  base_inss INT,
  vrBcCp15 INT,
  vrBcCp20 INT,
  vrBcCp25 INT
);

CREATE TABLE grupo (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  id_horario INT
);

CREATE TABLE horario (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  hora1 VARCHAR(5),
  hora2 VARCHAR(5),
  hora3 VARCHAR(5),
  hora4 VARCHAR(5)
);

CREATE TABLE monitoramento_saude (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  tpExameOcup VARCHAR(5),
  dtAso DATE,
  resAso VARCHAR(5),
  dtExame DATE,
  procRealizado VARCHAR(10),
  obsProc VARCHAR(200),
  ordExame VARCHAR(5),
  indResult VARCHAR(5),
  nmMed VARCHAR(100),
  nrCRM VARCHAR(20),
  ufCRM VARCHAR(2)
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

CREATE TABLE rescisao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  data_admissao DATE,
  data_demissao DATE,
  mtvDeslig VARCHAR(5),
  id_aviso INT
);

CREATE TABLE rescisao_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes VARCHAR(6),
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  dtPagto DATE
);

CREATE TABLE sindicato (
  id INT AUTO_INCREMENT PRIMARY KEY,
  cnpj VARCHAR(14),
  vlrContribSind DECIMAL(15,2)
);

CREATE TABLE tipoLogradouro (
  id INT NOT NULL PRIMARY KEY,
  sigla VARCHAR(5),
  descricao VARCHAR(50)
);
