-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE colaborador (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  cnh VARCHAR(20),
  categoria VARCHAR(5),
  dataEmissao DATE,
  dataVencimento DATE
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
  id_colaborador INT,
  nome VARCHAR(100),
  ano INT,
  ano_mes INT,
  parcela INT,
  dtPagto DATE,
  valorSalarioReceber DECIMAL(15,2),
  base_fgts DECIMAL(15,2),
  valor_fgts DECIMAL(15,2)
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
  tipo VARCHAR(1)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150),
  sigla VARCHAR(20),
  cnpj VARCHAR(14),
  cnpj_formatado VARCHAR(18),
  nat_juridica VARCHAR(10),
  class_tributaria VARCHAR(2),
  cnae VARCHAR(10),
  fpas VARCHAR(3),
  rat VARCHAR(1),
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
  descricao_logradouro VARCHAR(100),
  numero VARCHAR(10),
  descricao_bairro VARCHAR(60),
  cep VARCHAR(8),
  id_municipio VARCHAR(7),
  descricao_municipio VARCHAR(60),
  descricao_estado VARCHAR(2),
  nomePessoaContato VARCHAR(70),
  cpfPessoaContato VARCHAR(11),
  dddFoneContato VARCHAR(2),
  foneContato VARCHAR(10)
);

CREATE TABLE evento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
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

CREATE TABLE folha (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100)
);

CREATE TABLE folha_det (
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2),
  tipo VARCHAR(1)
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

CREATE TABLE rel_encargos_inss (
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100),
  tipo VARCHAR(20),
  tipo_funcionario VARCHAR(1)
);

CREATE TABLE rel_irrf (
  ano_mes INT,
  mes_pagamento VARCHAR(7),
  id_colaborador INT,
  nome VARCHAR(100),
  tipo VARCHAR(20),
  tipo_funcionario VARCHAR(1)
);

CREATE TABLE rel_liquidos (
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100)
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
  tipo_descricao VARCHAR(50)
);

CREATE TABLE rel_resumo (
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  id_evento INT,
  descricao VARCHAR(100),
  quantidade DECIMAL(15,2),
  valor DECIMAL(15,2)
);

CREATE TABLE rpa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  nome VARCHAR(100),
  data_pagamento DATE
);
