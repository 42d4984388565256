-- folha.NET: the schema of the tables the program reads and writes, in its plainest form, one table a block
-- in alphabetical order, and the rows a job needs that no screen enters.

CREATE TABLE autonomo (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(14),
  rg VARCHAR(20)
);

CREATE TABLE banco (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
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
  id INT NOT NULL PRIMARY KEY,
  cbo INT,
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

CREATE TABLE colaborador (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(150),
  cpf VARCHAR(14),
  rg VARCHAR(20)
);

CREATE TABLE colaborador_convenio (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  parentesco VARCHAR(50),
  nome VARCHAR(150)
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
  descricao VARCHAR(255)
);

CREATE TABLE departamento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE empresa (
  id INT AUTO_INCREMENT PRIMARY KEY,
  razao_social VARCHAR(150)
);

CREATE TABLE entidadeeducativa (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(150)
);

CREATE TABLE estado (
  id INT NOT NULL PRIMARY KEY,
  codigo_estado INT,
  sigla VARCHAR(2)
);
INSERT IGNORE INTO estado (id, codigo_estado, sigla) VALUES
  (1, 12, 'AC'), (2, 27, 'AL'), (3, 16, 'AP'), (4, 13, 'AM'), (5, 29, 'BA'), (6, 23, 'CE'), (7, 53, 'DF'),
  (8, 32, 'ES'), (9, 52, 'GO'), (10, 21, 'MA'), (11, 51, 'MT'), (12, 50, 'MS'), (13, 31, 'MG'), (14, 15, 'PA'),
  (15, 25, 'PB'), (16, 41, 'PR'), (17, 26, 'PE'), (18, 22, 'PI'), (19, 33, 'RJ'), (20, 24, 'RN'), (21, 43, 'RS'),
  (22, 11, 'RO'), (23, 14, 'RR'), (24, 42, 'SC'), (25, 35, 'SP'), (26, 28, 'SE'), (27, 17, 'TO');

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

CREATE TABLE feriado (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(100),
  dia INT,
  id_mes INT,
  descricao_mes VARCHAR(20)
);

CREATE TABLE historico_conta (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255)
);

CREATE TABLE inss (
  id INT AUTO_INCREMENT PRIMARY KEY,
  descricao VARCHAR(6),
  ano_mes INT,
  Valor_Teto DECIMAL(15,2)
);

CREATE TABLE inss_detalhe (
  id INT NOT NULL,
  id_inss INT NOT NULL,
  descricao_legislacao VARCHAR(255),
  faixa_inicial DECIMAL(15,2),
  faixa_final DECIMAL(15,2),
  percentual DECIMAL(15,2),
  data_publicacao DATE,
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

CREATE TABLE monitoramento_saude (
  id INT AUTO_INCREMENT PRIMARY KEY,
  id_colaborador INT,
  nome VARCHAR(150),
  tpExameOcup INT,
  dtAso DATE,
  dtProximoExame DATE,
  resAso INT,
  dtExame DATE,
  procRealizado INT,
  obsProc TEXT,
  ordExame INT,
  indResult INT,
  nmMed VARCHAR(70),
  nrCrm VARCHAR(10),
  id_ufCrm INT,
  ufCrm VARCHAR(2)
);

CREATE TABLE motivo_afastamento (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(255),
  codigo_sefip INT DEFAULT 0
);

CREATE TABLE motivo_reajuste (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE ocorrenciaPonto (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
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

CREATE TABLE raca (
  id INT NOT NULL PRIMARY KEY,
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

CREATE TABLE rubricasfolha (
  id INT NOT NULL PRIMARY KEY,
  nome VARCHAR(100),
  descricao VARCHAR(255),
  dt_inicio DATE,
  termino INT,
  dt_final DATE
);

CREATE TABLE salario_minimo (
  ano_mes INT NOT NULL PRIMARY KEY,
  valor DECIMAL(15,2)
);

CREATE TABLE secao (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100)
);

CREATE TABLE sefip (
  id INT NOT NULL PRIMARY KEY,
  codigo VARCHAR(5),
  descricao VARCHAR(255)
);

CREATE TABLE terceiro (
  id INT NOT NULL PRIMARY KEY,
  tipo_terceiro INT
);

CREATE TABLE tipo_autonomo (
  id INT NOT NULL PRIMARY KEY,
  descricao VARCHAR(100),
  nome_rubrica VARCHAR(100)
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
