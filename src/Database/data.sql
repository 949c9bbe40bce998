-- Sample data: three persons, the departments with their operations, and periods.
INSERT INTO Anagrafica (ID, CodiceFiscale, Categoria, Grado, Cognome, Nome, LuogoNascita, ProvNascita, DataNascita, Comune, ProvResidenza, Cap, DataArruolamento, Posizione, Omogenizzazione, Città)
VALUES ('A001', 'RSSMRA70C15H501X', 'Ufficiali', 'Capitano', 'Rossi', 'Mario', 'Roma', 'RM', '19700315', 'Roma', 'RM', '00100', '19900901', 'In servizio', 'Sì', 'Roma');
INSERT INTO Anagrafica (ID, CodiceFiscale, Categoria, Grado, Cognome, Nome, LuogoNascita, ProvNascita, DataNascita, Comune, ProvResidenza, Cap, DataArruolamento, Posizione, Omogenizzazione, Città)
VALUES ('A002', 'BNCLGU75D20F205Y', 'Sottufficiali', 'Maresciallo', 'Bianchi', 'Luigi', 'Milano', 'MI', '19750420', 'Milano', 'MI', '20100', '19950110', 'In congedo', 'No', 'Milano');
INSERT INTO Anagrafica (ID, CodiceFiscale, Categoria, Grado, Cognome, Nome, LuogoNascita, ProvNascita, DataNascita, Comune, ProvResidenza, Cap, DataArruolamento, Posizione, Omogenizzazione, Città)
VALUES ('A003', 'VRDGPP80A01L219Z', 'Truppa', 'Caporale', 'Verdi', 'Giuseppe', 'Torino', 'TO', '19800101', 'Torino', 'TO', '10100', '20000301', 'In servizio', 'No', 'Torino');

INSERT INTO Reparti (ID, Reparto, Città) VALUES (1, '1° Reggimento', 'Roma');
INSERT INTO Reparti (ID, Reparto, Città) VALUES (2, 'Nave Vespucci', 'La Spezia');
INSERT INTO Reparti (ID, Reparto, Città) VALUES (3, 'Brigata Alpina', 'Bolzano');

INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (1, 1, '20000101', 'Servizio di presidio', 'NU');
INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (2, 1, '20080101', 'Missione umanitaria', 'UM');
INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (3, 2, '20000101', 'Imbarco', 'CA');
INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (4, 2, '20100101', 'Scorta', 'SC');
INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (5, 3, '20000101', 'Truppe alpine', 'TA');
INSERT INTO DettaglioReparti (ID, IDRep, Dal, Operativa, TipoOp) VALUES (6, 3, '20050101', 'Paracadutisti', 'PA');

INSERT INTO TipologiaOperative (ID, Operativa) VALUES (1, 'Operativa terrestre');
INSERT INTO TipologiaOperative (ID, Operativa) VALUES (2, 'Operativa navale');
INSERT INTO TipologiaOperative (ID, Operativa) VALUES (3, 'Operativa aerea');

INSERT INTO Operativa (ID, IDAna, Dal, Operativa) VALUES (1, 'A001', '20050110', 2);
INSERT INTO Operativa (ID, IDAna, Dal, Operativa) VALUES (2, 'A001', '19950601', 1);
INSERT INTO Operativa (ID, IDAna, Dal, Operativa) VALUES (3, 'A002', '20010301', 3);

INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1000', 'A001', 1, '20100315', '20130310', 'NU');
INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1001', 'A001', 2, '20130311', '20140815', 'CA');
INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1002', 'A001', 3, '20050101', '20051231', 'TA');
INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1003', 'A002', 2, '20080229', '20110228', 'SC');
INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1004', 'A002', 1, '20110301', '20120131', 'UM');
