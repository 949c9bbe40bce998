-- PROTE's tables (T-SQL).
CREATE TABLE Anagrafica (
    ID varchar(20) NOT NULL PRIMARY KEY,
    CodiceFiscale varchar(16) NULL,
    Categoria nvarchar(50) NULL,
    Grado nvarchar(50) NULL,
    Cognome nvarchar(50) NULL,
    Nome nvarchar(50) NULL,
    LuogoNascita nvarchar(50) NULL,
    ProvNascita varchar(2) NULL,
    DataNascita datetime NULL,
    Indirizzo nvarchar(100) NULL,
    Comune nvarchar(50) NULL,
    ProvResidenza varchar(2) NULL,
    Cap varchar(5) NULL,
    DataArruolamento datetime NULL,
    DataCongedo datetime NULL,
    DataRiarruolamento datetime NULL,
    DataArruolamentoVirtuale datetime NULL,
    Posizione nvarchar(50) NULL,
    Omogenizzazione nvarchar(50) NULL,
    Banca nvarchar(100) NULL,
    Agenzia nvarchar(50) NULL,
    IndirizzoBanca nvarchar(100) NULL,
    Città nvarchar(50) NULL,
    ProvBanca varchar(2) NULL,
    CapBanca varchar(5) NULL,
    Paese varchar(2) NULL,
    ChekDigit varchar(2) NULL,
    Cin varchar(1) NULL,
    Abi varchar(5) NULL,
    Cab varchar(5) NULL,
    CC varchar(12) NULL
);

CREATE TABLE Reparti (
    ID int NOT NULL PRIMARY KEY,
    Reparto nvarchar(100) NOT NULL,
    Città nvarchar(50) NOT NULL
);

CREATE TABLE DettaglioReparti (
    ID int NOT NULL PRIMARY KEY,
    IDRep int NOT NULL REFERENCES Reparti (ID),
    Dal datetime NOT NULL,
    Operativa nvarchar(100) NOT NULL,
    TipoOp varchar(3) NOT NULL
);

CREATE TABLE Trascinamenti (
    ID varchar(10) NOT NULL PRIMARY KEY,
    IDAna varchar(20) NOT NULL REFERENCES Anagrafica (ID),
    Reparto int NOT NULL REFERENCES Reparti (ID),
    Dal datetime NOT NULL,
    Al datetime NOT NULL,
    TipoOp varchar(3) NOT NULL
);

CREATE TABLE TipologiaOperative (
    ID int NOT NULL PRIMARY KEY,
    Operativa nvarchar(100) NOT NULL
);

CREATE TABLE Operativa (
    ID int NOT NULL PRIMARY KEY,
    IDAna varchar(20) NOT NULL REFERENCES Anagrafica (ID),
    Dal datetime NOT NULL,
    Operativa int NOT NULL REFERENCES TipologiaOperative (ID)
);
