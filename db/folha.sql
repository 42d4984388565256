-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE afastamento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_motivo INT,
  encerrar INT DEFAULT 0
);

CREATE TABLE autonomo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  id_cbo VARCHAR(10),
  descricao_cbo VARCHAR(150),
  pis_pasep VARCHAR(20)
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

CREATE TABLE bsmunicipio (
  codIBGE INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100)
);

CREATE TABLE colaborador (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  pis_pasep VARCHAR(20),
  data_nascimento DATE,
  data_admissao DATE,
  data_demissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT DEFAULT 0,
  id_cbo VARCHAR(10),
  descricao_cbo VARCHAR(150),
  id_centroCusto INT
);

CREATE TABLE colaborador_convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  parentesco VARCHAR(50),
  tipo INT,
  valor DECIMAL(15,2)
);

CREATE TABLE colaborador_evento (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(1),
  valor_empresa DOUBLE,
  mes_referencia DATE,
  configuracaoAbono INT DEFAULT 0,
  fixo INT DEFAULT 0,
  ano_mes INT
);

CREATE TABLE colaborador_filho (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  depIrrf VARCHAR(1),
  depSF VARCHAR(1)
);

CREATE TABLE colaborador_pensao (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  percentual DOUBLE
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

CREATE TABLE decimoterceiro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  id_colaborador INT,
  parcela INT,
  dtPagto DATE,
  ano_mes INT,
  valorSalarioReceber DECIMAL(15,2)
);

CREATE TABLE decimoterceiro_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  id_colaborador INT,
  parcela INT,
  ano_mes INT,
  id_evento INT,
  valor DECIMAL(15,2)
);

CREATE TABLE diasTrabalhado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  dias_trabalhados DOUBLE,
  adiantamento VARCHAR(1)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150),
  descricao_municipio VARCHAR(100)
);

CREATE TABLE emprestimo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  finalizado INT DEFAULT 0
);

CREATE TABLE emprestimodetalhe (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_emprestimo INT,
  id_colaborador INT,
  parcela INT,
  ano_mes INT,
  valor DECIMAL(15,2),
  prestacaoPago INT DEFAULT 0
);

CREATE TABLE estado (
  codigo_estado INT NOT NULL PRIMARY KEY,
  sigla VARCHAR(2)
);

CREATE TABLE evento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150),
  tipo VARCHAR(1),
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(1),
  valor DECIMAL(15,2),
  provento INT,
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
  recibo VARCHAR(100)
);

CREATE TABLE fechamento_competencia (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano INT,
  mes VARCHAR(2),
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

CREATE TABLE ferias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  base_calculo_inss DECIMAL(15,2)
);

CREATE TABLE ferias_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_ferias INT,
  id_evento INT,
  valor DECIMAL(15,2)
);

CREATE TABLE folha (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  id_cbo VARCHAR(10),
  descricao_cbo VARCHAR(150),
  dtPagto DATE,
  salario_base DECIMAL(15,2),
  valorBaseInss DECIMAL(15,2),
  valorBaseFgts DECIMAL(15,2),
  valorBaseIrpf DECIMAL(15,2),
  valorLiquidoReceber DECIMAL(15,2)
);

CREATE TABLE folha_adiantamento_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  id_evento INT,
  valor DECIMAL(15,2),
  dtPagto DATE
);

CREATE TABLE folha_det (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  tipo VARCHAR(1),
  base_inss INT,
  base_fgts INT,
  base_irpf INT,
  base_adicional_noturno INT,
  base_adicional_ferias INT,
  base_calculo VARCHAR(50),
  tipo_calculo VARCHAR(1),
  mes_ano_formatado VARCHAR(7),
  arquivo_s1220_enviado INT DEFAULT 0,
  dtPagto DATE,
  vrBcCp15 INT,
  vrBcCp20 INT,
  vrBcCp25 INT,
  tipo_funcionario VARCHAR(1),
  mes_referencia DATE,
  tipo_processamento VARCHAR(2)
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

CREATE TABLE inss (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  descricao VARCHAR(100),
  valor_teto DECIMAL(15,2)
);

CREATE TABLE inss_detalhe (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_inss INT,
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DOUBLE
);

CREATE TABLE irpf (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100),
  deducao_dep DECIMAL(15,2)
);

CREATE TABLE irpf_detalhe (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_irpf INT,
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DOUBLE,
  valor_deduzir DECIMAL(15,2)
);

CREATE TABLE lancamento_Autonomo (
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

CREATE TABLE lancamento_Autonomo_det (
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
  valor DECIMAL(15,2)
);

CREATE TABLE memoria_formula (
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  id_colaborador INT,
  id_evento INT,
  formula TEXT,
  formula_resultado TEXT
);

CREATE TABLE ppr (
  id INT AUTO_INCREMENT PRIMARY KEY,
  valor1 DECIMAL(15,2),
  valor2 DECIMAL(15,2),
  valor3 DECIMAL(15,2),
  valor4 DECIMAL(15,2),
  aliquota1 DOUBLE,
  aliquota2 DOUBLE,
  aliquota3 DOUBLE,
  aliquota4 DOUBLE,
  aliquota5 DOUBLE,
  deduzir1 DECIMAL(15,2),
  deduzir2 DECIMAL(15,2),
  deduzir3 DECIMAL(15,2),
  deduzir4 DECIMAL(15,2),
  deduzir5 DECIMAL(15,2)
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
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  mes_ano_formatado VARCHAR(7),
  base_inss DECIMAL(15,2),
  base_total DECIMAL(15,2),
  salario_familia DECIMAL(15,2),
  outros DECIMAL(15,2),
  percentual DOUBLE,
  valor DECIMAL(15,2),
  id_faixa INT,
  ano_mes INT,
  excedente DECIMAL(15,2),
  tipo VARCHAR(30),
  tipo_funcionario VARCHAR(3),
  tipo_funcionario_descricao VARCHAR(30)
);

CREATE TABLE rel_fgts (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  id_tipo INT,
  nome VARCHAR(100),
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
  nome VARCHAR(100),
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
  tipo_funcionario VARCHAR(3),
  tipo_funcionario_descricao VARCHAR(30),
  ano_mes INT
);

CREATE TABLE rel_liquidos (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(100),
  ano_mes INT,
  mes_ano_formatado VARCHAR(7),
  mes_descricao VARCHAR(30),
  valor DECIMAL(15,2),
  tipo_funcionario VARCHAR(1)
);

CREATE TABLE rel_pis (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  ano_mes INT,
  tipo INT,
  nome VARCHAR(100),
  mes_ano_formatado VARCHAR(7),
  base DECIMAL(15,2),
  pis DECIMAL(15,2),
  tipo_funcionario VARCHAR(1),
  tipo_descricao VARCHAR(30)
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
  nome VARCHAR(100),
  mes_ano_formatado VARCHAR(7),
  mes INT,
  ano INT,
  ano_mes INT,
  vc INT DEFAULT 0,
  contadorAdicional INT DEFAULT 0,
  somaAdicional DECIMAL(15,2) DEFAULT 0,
  anterior_provissao DECIMAL(15,2) DEFAULT 0,
  anterior_13 DECIMAL(15,2) DEFAULT 0,
  anterior_inss DECIMAL(15,2) DEFAULT 0,
  anterior_fgts DECIMAL(15,2) DEFAULT 0,
  anterior_pis DECIMAL(15,2) DEFAULT 0,
  provisionar_provissao DECIMAL(15,2) DEFAULT 0,
  provisionar_13 DECIMAL(15,2) DEFAULT 0,
  provisionar_inss DECIMAL(15,2) DEFAULT 0,
  provisionar_fgts DECIMAL(15,2) DEFAULT 0,
  provisionar_pis DECIMAL(15,2) DEFAULT 0,
  acumulada_provissao DECIMAL(15,2) DEFAULT 0,
  acumulada_13 DECIMAL(15,2) DEFAULT 0,
  acumulada_inss DECIMAL(15,2) DEFAULT 0,
  acumulada_fgts DECIMAL(15,2) DEFAULT 0,
  acumulada_pis DECIMAL(15,2) DEFAULT 0
);

CREATE TABLE rel_resumo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_evento INT,
  descricao VARCHAR(150),
  quantidade DOUBLE,
  valor DECIMAL(15,2),
  ano_mes INT,
  mes_ano_formatado VARCHAR(7)
);

CREATE TABLE rpa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_terceiro INT,
  ano_mes INT,
  nome VARCHAR(100),
  mes_ano VARCHAR(7),
  data_pagamento DATE,
  valor_bruto DECIMAL(15,2),
  valor_iss DECIMAL(15,2),
  descontos DECIMAL(15,2),
  base_inss DECIMAL(15,2),
  base_irrf DECIMAL(15,2),
  valor_inss DECIMAL(15,2),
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
  id INT AUTO_INCREMENT PRIMARY KEY,
  ano_mes INT,
  valor DECIMAL(15,2)
);

CREATE TABLE terceiro (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100),
  cpf VARCHAR(14),
  rg VARCHAR(20),
  orgao VARCHAR(20),
  id_estado_rg INT,
  logradouro VARCHAR(150),
  numero VARCHAR(20),
  bairro VARCHAR(100),
  cep VARCHAR(10),
  id_municipio INT,
  pis_pasep VARCHAR(20),
  data_nascimento DATE,
  data_admissao DATE,
  salario_base DECIMAL(15,2),
  horas_mes DOUBLE,
  calculo_mes_dia INT DEFAULT 0,
  dia_mes INT,
  tipo_terceiro INT
);

CREATE TABLE tipo_autonomo (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100),
  nome_rubrica VARCHAR(100)
);

CREATE TABLE transporte (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100),
  tarifa DECIMAL(15,2)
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
