CREATE TABLE tb_configuracao (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    cpf_cnpj TEXT NOT NULL,
    web_service INTEGER,
    chave TEXT,
    ativa BOOLEAN NOT NULL,
    mover_arquivo BOOLEAN NOT NULL
);

CREATE TABLE tb_diretorio (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    id_configuracao INTEGER NOT NULL REFERENCES tb_configuracao (id),
    diretorio TEXT NOT NULL,
    ativo BOOLEAN NOT NULL
);

CREATE TABLE tb_arquivo_enviado (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    codigo_hash INTEGER,
    caminho TEXT NOT NULL,
    caminho_movido TEXT,
    data_hora_envio DATETIME NOT NULL,
    resultado_envio INTEGER,
    protocolo INTEGER,
    resultado_processamento INTEGER,
    configuracao_id INTEGER REFERENCES tb_configuracao (id)
);
