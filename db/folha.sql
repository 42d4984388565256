-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE colaborador (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  data_nascimento DATE,
  data_admissao DATE,
  data_demissao DATE,
  salario_base DECIMAL(15,2) NOT NULL DEFAULT 0,
  horas_mes DOUBLE NOT NULL DEFAULT 220,
  calculo_mes_dia INT NOT NULL DEFAULT 0,
  carteira_trabalho VARCHAR(20),
  serie VARCHAR(10),
  id_cbo INT,
  descricao_cbo VARCHAR(150),
  id_categoria INT,
  id_centroCusto INT
);

CREATE TABLE colaborador_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  depirrf VARCHAR(1)
);

CREATE TABLE colaborador_pensao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  percentual DOUBLE NOT NULL DEFAULT 0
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
  nome VARCHAR(150),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  id_cbo INT,
  descricao_cbo VARCHAR(150),
  parcela INT,
  dtPagto DATE,
  valor_salario_base DECIMAL(15,2),
  porcentagem DOUBLE,
  base_inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  valor_inss DECIMAL(15,2) NOT NULL DEFAULT 0,
  base_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  valor_fgts DECIMAL(15,2) NOT NULL DEFAULT 0,
  base_irpf DECIMAL(15,2) NOT NULL DEFAULT 0,
  valor_irpf DECIMAL(15,2) NOT NULL DEFAULT 0,
  valorSalarioReceber DECIMAL(15,2) NOT NULL DEFAULT 0,
  id_usuario INT,
  data_hora_usuario DATETIME
);

CREATE TABLE decimoterceiro_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  ano_mes INT,
  id_colaborador INT,
  parcela INT,
  id_evento INT,
  descricao VARCHAR(150),
  tipo VARCHAR(1),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  base_inss INT,
  base_fgts INT,
  base_irpf INT,
  base_adicional_noturno INT,
  base_calculo VARCHAR(100),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(20),
  salarioBase DECIMAL(15,2)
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
  descricao_logradouro VARCHAR(150),
  numero VARCHAR(20),
  descricao_municipio VARCHAR(100)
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

CREATE TABLE evento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150),
  tipo_calculo VARCHAR(1),
  provento INT,
  valor DECIMAL(15,2)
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
  valorSalarioReceber DECIMAL(15,2)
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
  periodo_aquisitivo_inicial DATE,
  periodo_aquisitivo_final DATE,
  abono INT NOT NULL DEFAULT 0,
  total_dias_ferias INT NOT NULL DEFAULT 0,
  ferias_finalizada VARCHAR(1) NOT NULL DEFAULT 'N'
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

CREATE TABLE folha_adiantamento_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  id_evento INT,
  valor DECIMAL(15,2)
);

CREATE TABLE folha_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_calculo VARCHAR(100),
  tipo_calculo VARCHAR(10),
  tipo_processamento VARCHAR(20),
  mes_ano_formatado VARCHAR(7),
  base_adicional_ferias INT NOT NULL DEFAULT 0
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
  percentual DOUBLE,
  PRIMARY KEY (id_inss, id)
);

CREATE TABLE irpf (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(20),
  deducao_dep DECIMAL(15,2) NOT NULL DEFAULT 0
);

CREATE TABLE irpf_detalhe (
  id INT NOT NULL,
  id_irpf INT NOT NULL,
  descricao VARCHAR(255),
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DOUBLE,
  valor_deduzir DECIMAL(15,2),
  PRIMARY KEY (id_irpf, id)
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
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  tipo VARCHAR(30),
  tipo_funcionario VARCHAR(10),
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  base_calculo DECIMAL(15,2),
  teto DECIMAL(15,2),
  taxa DOUBLE,
  valor DECIMAL(15,2)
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
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_registro INT,
  nome VARCHAR(150),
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
  pensao DECIMAL(15,2),
  tipo VARCHAR(30),
  tipo_funcionario VARCHAR(10),
  tipo_funcionario_descricao VARCHAR(50),
  ano_mes INT
);

CREATE TABLE rel_pis (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  tipo INT,
  nome VARCHAR(150),
  mes_ano_formatado VARCHAR(7),
  base DECIMAL(15,2),
  pis DECIMAL(15,2),
  tipo_funcionario VARCHAR(10),
  tipo_descricao VARCHAR(50)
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
