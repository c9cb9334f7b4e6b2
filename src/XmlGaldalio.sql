-- Tables that Cl_Dados reads. Load into the database named by Empresa in XmlGaldalio.isi:
--   mariadb NOME_DA_BASE < src/XmlGaldalio.sql

-- The company itself: one row.
CREATE TABLE Empresa (
    Nome VARCHAR(100) NOT NULL DEFAULT '',
    Morada VARCHAR(100) NOT NULL DEFAULT '',
    CodPosta VARCHAR(20) NOT NULL DEFAULT '',
    Localida VARCHAR(50) NOT NULL DEFAULT '',
    Pais VARCHAR(50) NOT NULL DEFAULT '',
    NumContr VARCHAR(20) NOT NULL DEFAULT '',
    GLN VARCHAR(13) NOT NULL DEFAULT '',
    EMAIL VARCHAR(100) NOT NULL DEFAULT ''
);

CREATE TABLE Fornecedor (
    Terceiro INT NOT NULL PRIMARY KEY,
    Nome VARCHAR(100) NOT NULL DEFAULT '',
    Morada VARCHAR(100) NOT NULL DEFAULT '',
    CdPostal VARCHAR(20) NOT NULL DEFAULT '',
    Local VARCHAR(50) NOT NULL DEFAULT '',
    Pais VARCHAR(50) NOT NULL DEFAULT '',
    NContrib VARCHAR(20) NOT NULL DEFAULT '',
    CodGln VARCHAR(13) NOT NULL DEFAULT '',
    Email VARCHAR(100) NOT NULL DEFAULT ''
);

CREATE TABLE Documento_Cab (
    TpDoc VARCHAR(3) NOT NULL,
    Ano SMALLINT NOT NULL,
    Serie VARCHAR(10) NOT NULL,
    Numero BIGINT NOT NULL,
    Data DATE NOT NULL,
    Terceiro INT NOT NULL REFERENCES Fornecedor (Terceiro),
    Observ VARCHAR(255),
    Base1Ori DECIMAL(15,2) NOT NULL DEFAULT 0,
    Base2Ori DECIMAL(15,2) NOT NULL DEFAULT 0,
    Base3Ori DECIMAL(15,2) NOT NULL DEFAULT 0,
    Base4Ori DECIMAL(15,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (TpDoc, Ano, Serie, Numero)
);

-- Linha gives the order of the lines within the document.
CREATE TABLE Documento_Lin (
    TpDoc VARCHAR(3) NOT NULL,
    Ano SMALLINT NOT NULL,
    Serie VARCHAR(10) NOT NULL,
    Numero BIGINT NOT NULL,
    Linha INT NOT NULL,
    Artigo VARCHAR(30) NOT NULL DEFAULT '',
    Barras VARCHAR(20),
    Nome VARCHAR(100) NOT NULL DEFAULT '',
    Qtd DECIMAL(15,3) NOT NULL DEFAULT 0,
    PrUnit DECIMAL(15,4) NOT NULL DEFAULT 0,
    ValorLiq DECIMAL(15,2) NOT NULL DEFAULT 0,
    Unidade VARCHAR(10),
    TxDesc DECIMAL(5,2) NOT NULL DEFAULT 0,
    DescValor DECIMAL(15,2) NOT NULL DEFAULT 0,
    PRIMARY KEY (TpDoc, Ano, Serie, Numero, Linha),
    FOREIGN KEY (TpDoc, Ano, Serie, Numero) REFERENCES Documento_Cab (TpDoc, Ano, Serie, Numero)
);
