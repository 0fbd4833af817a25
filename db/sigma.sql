-- Sample data for this machine's MariaDB (loaded by db/start-db.sh; needs lower_case_table_names=1, utf8mb4).
-- Three databases: sigma (the meet, Access-style tables as the .mdb file holds them; opened for sigma.mdb),
-- sigmarecord (records, opened for sigmarecord.mdb) and chip (road-race chip timing: readers and passages).
-- The meet: two days (16-17/05/2026), mornings and afternoons.
SET NAMES utf8mb4;
DROP DATABASE IF EXISTS sigma;
CREATE DATABASE sigma CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE sigma;
CREATE TABLE DatiGenerali (intestazione1 VARCHAR(60), intestazione2 VARCHAR(60), intestazione3 VARCHAR(60), DataInizio VARCHAR(60), DataFine VARCHAR(60), Organizzazione VARCHAR(60), sponsor VARCHAR(60), Località VARCHAR(60), Cronometraggio VARCHAR(60));
INSERT INTO DatiGenerali VALUES
('Meeting Città di Sigma','Campionati Regionali Assoluti','Stadio Comunale','16/05/2026','17/05/2026','Atletica Sigma','Banca Sigma','Sigma','Cronometristi Sigma');
CREATE TABLE generale (RKFlag VARCHAR(1), RKAttivita VARCHAR(1), RKVideo VARCHAR(60), RKPBest VARCHAR(1));
INSERT INTO generale VALUES
('S','O','RCMM£RIMM£','S');
CREATE TABLE Società (Codice VARCHAR(5), Denominazione VARCHAR(40), Abbreviazione VARCHAR(15), CodRegione VARCHAR(3), CodProvincia VARCHAR(2));
INSERT INTO Società VALUES
('MI001','Atletica Milano','ATL MILANO','LOM','MI'),
('TO002','Sport Torino','SP TORINO','PIE','TO'),
('RM003','Atletica Roma Capitale','ATL ROMA','LAZ','RM'),
('FI004','Firenze Marathon Team','FIRENZE MT','TOS','FI'),
('BO005','Virtus Bologna','VIRTUS BO','EMR','BO'),
('NA006','Partenope Atletica','PARTENOPE','CAM','NA'),
('VE007','Atletica Venezia','ATL VENEZIA','VEN','VE'),
('GE008','Società Ginnastica Genova','SG GENOVA','LIG','GE');
CREATE TABLE Atleti (NTessera VARCHAR(10), Nome VARCHAR(30), Cognome VARCHAR(30), SocGara VARCHAR(5), DatNas VARCHAR(10), Nominativo VARCHAR(60));
INSERT INTO Atleti VALUES
('T1001','Marco','Rossi','MI001','01/01/1996','ROSSI Marco'),
('T1002','Luca','Bianchi','TO002','03/02/1997','BIANCHI Luca'),
('T1003','Andrea','Ferrari','RM003','05/03/1998','FERRARI Andrea'),
('T1004','Matteo','Russo','FI004','07/04/1999','RUSSO Matteo'),
('T1005','Davide','Romano','BO005','09/05/2000','ROMANO Davide'),
('T1006','Simone','Gallo','NA006','11/06/2001','GALLO Simone'),
('T1007','Federico','Costa','VE007','13/07/1996','COSTA Federico'),
('T1008','Alessio','Fontana','GE008','15/08/1997','FONTANA Alessio'),
('T1009','Riccardo','Conti','MI001','17/09/1998','CONTI Riccardo'),
('T1010','Tommaso','Esposito','TO002','19/10/1999','ESPOSITO Tommaso'),
('T1011','Giorgio','Ricci','RM003','21/11/2000','RICCI Giorgio'),
('T1012','Paolo','Bruno','FI004','23/12/2001','BRUNO Paolo'),
('T1013','Stefano','Greco','BO005','25/01/1996','GRECO Stefano'),
('T1014','Nicola','Marino','NA006','27/02/1997','MARINO Nicola'),
('T2001','Giulia','Moretti','VE007','02/04/1997','MORETTI Giulia'),
('T2002','Sara','Barbieri','GE008','04/05/1998','BARBIERI Sara'),
('T2003','Chiara','Lombardi','MI001','06/06/1999','LOMBARDI Chiara'),
('T2004','Francesca','Giordano','TO002','08/07/2000','GIORDANO Francesca'),
('T2005','Elena','Colombo','RM003','10/08/2001','COLOMBO Elena'),
('T2006','Martina','Mancini','FI004','12/09/1997','MANCINI Martina'),
('T2007','Alessia','Rizzo','BO005','14/10/1998','RIZZO Alessia'),
('T2008','Valentina','De Luca','NA006','16/11/1999','DE LUCA Valentina'),
('T2009','Laura','Santoro','VE007','18/12/2000','SANTORO Laura'),
('T2010','Anna','D''Angelo','GE008','20/01/2001','D''ANGELO Anna'),
('T2011','Silvia','Pellegrini','MI001','22/02/1997','PELLEGRINI Silvia'),
('T2012','Marta','Caruso','TO002','24/03/1998','CARUSO Marta'),
('T3001','Pietro','Leone','MI001','03/01/2012','LEONE Pietro'),
('T3002','Gabriele','Longo','TO002','06/02/2012','LONGO Gabriele'),
('T3003','Samuele','Gentile','RM003','09/03/2012','GENTILE Samuele'),
('T3004','Edoardo','Martinelli','FI004','12/04/2012','MARTINELLI Edoardo'),
('T3005','Lorenzo','Vitale','BO005','15/05/2012','VITALE Lorenzo'),
('T3006','Filippo','Serra','NA006','18/06/2012','SERRA Filippo'),
('T3007','Jacopo','Coppola','VE007','21/07/2012','COPPOLA Jacopo'),
('T3008','Mattia','Ferri','GE008','24/08/2012','FERRI Mattia');
CREATE TABLE Gare (Codice VARCHAR(3), Intestazione VARCHAR(60), IntBreve VARCHAR(20), TipoGara VARCHAR(1), TipoSt VARCHAR(1), Concorsi VARCHAR(60), CorseSerie VARCHAR(30), Turno1 VARCHAR(30), Turno2 VARCHAR(30), Turno3 VARCHAR(30), Turno4 VARCHAR(30), Turno5 VARCHAR(30), CodiceFed VARCHAR(10), CorsePass VARCHAR(40), Vento VARCHAR(1), Categorie VARCHAR(20), CampestreStrada VARCHAR(1));
INSERT INTO Gare (Codice,Intestazione,IntBreve,TipoGara,TipoSt,Concorsi,CorseSerie,Turno1,Turno2,Turno3,Turno4,Turno5,CodiceFed,CorsePass,Vento,Categorie,CampestreStrada) VALUES
('001','100 m Uomini','100 M U','1','','','','16/05/202610:30 02S','','','','16/05/202617:30 01S','03','','S','£SM£',''),
('002','1500 m Donne','1500 M D','1','S','','16/05/202611:1501N ','','','','','','11','  400  800 1200','N','£SF£',''),
('003','Salto in Alto Donne','ALTO D','2','S','16/05/202616:0001                ','','','','','','','ALTO','','N','£SF£',''),
('004','Salto in Lungo Uomini','LUNGO U','3','','17/05/202610:0001                17/05/202615:30','','','','','','','LUNGO','','S','£SM£',''),
('005','Staffetta 4x100 Donne','4X100 D','6','S','','17/05/202618:0001S ','','','','','','47','','N','£SF£',''),
('006','10 km su Strada','10 KM','1','S','','17/05/202609:0001N ','','','','','','15','','N','£SM£SF£','S'),
('101','Triathlon Ragazzi - 60 m','TRI 60 M','1','S','','17/05/202611:0002S ','','','','','','01','','S','£RM£',''),
('102','Triathlon Ragazzi - Lungo','TRI LUNGO','3','S','17/05/202612:0001                ','','','','','','','LUNGO','','S','£RM£',''),
('103','Triathlon Ragazzi - Peso','TRI PESO','5','S','17/05/202616:3001                ','','','','','','','PESO','','N','£RM£','');
CREATE TABLE GARA001 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Batteria1 VARCHAR(20), Corsia1 VARCHAR(20), Prestazione1 VARCHAR(20), Pettorale2 VARCHAR(20), TipoCL2 VARCHAR(20), Classifica2 VARCHAR(20), ClassificaF2 VARCHAR(20), Passaggio2 VARCHAR(20), Piazzamento2 VARCHAR(20), Record2 VARCHAR(20), Batteria2 VARCHAR(20), Corsia2 VARCHAR(20), Prestazione2 VARCHAR(20));
INSERT INTO GARA001 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Batteria1,Corsia1,Prestazione1,Pettorale2,TipoCL2,Classifica2,ClassificaF2,Passaggio2,Piazzamento2,Record2,Batteria2,Corsia2,Prestazione2) VALUES
('T1001','0','','101','','1','1','Q','','','1','4','10.22','101','','1','1','','','RC','1','4','10.19'),
('T1002','0','','102','','1','1','Q','','','2','4','10.28','102','','2','2','','','','1','5','10.28'),
('T1003','0','','103','','2','2','Q','','','1','5','10.37','103','','3','3','','','','1','3','10.33'),
('T1004','0','','104','','2','2','Q','','','2','5','10.41','104','','4','4','','','','1','6','10.38'),
('T1005','0','','105','','3','3','Q','','','1','3','10.51','105','','5','5','','','','1','2','10.49'),
('T1006','0','','106','','3','3','Q','','','2','3','10.57','106','','6','6','','','','1','7','10.58'),
('T1007','0','','107','','4','4','Q','','','1','6','10.62','107','','7','7','','','','1','1','10.61'),
('T1008','0','','108','','4','4','Q','','','2','6','10.72','108','','8','8','','','','1','8','10.69'),
('T1009','0','','109','','5','5','','','','1','2','10.76','','','','','','','','','',''),
('T1010','0','','110','','5','5','','','','2','2','10.85','','','','','','','','','',''),
('T1011','0','','111','','6','6','','','','1','7','10.90','','','','','','','','','',''),
('T1012','0','','112','5','0','0','','','','2','7','','','','','','','','','','','');
CREATE TABLE GARA002 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Batteria1 VARCHAR(20), Corsia1 VARCHAR(20), Prestazione1 VARCHAR(20));
INSERT INTO GARA002 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Batteria1,Corsia1,Prestazione1) VALUES
('T2001','0','','201','','1','1','','','','1','1','4:13.95'),
('T2002','0','','202','','2','2','','','','1','2','4:15.19'),
('T2003','0','','203','','3','3','','','','1','3','4:19.92'),
('T2004','0','','204','','4','4','','','','1','4','4:21.88'),
('T2005','0','','205','','5','5','','','','1','5','4:24.69'),
('T2006','0','','206','','6','6','','','','1','6','4:27.74'),
('T2007','0','','207','','7','7','','','','1','7','4:31.22'),
('T2008','0','','208','','8','8','','','','1','8','4:35.33'),
('T2009','0','','209','','9','9','','','','1','9','4:37.16'),
('T2010','0','','210','','10','10','','','','1','10','4:41.06');
CREATE TABLE GARA003 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Gruppo1 VARCHAR(20), Numero1 VARCHAR(20), Prestazione1 VARCHAR(20), Tentativo1 VARCHAR(20), nulli1 VARCHAR(20), Progressioni1 VARCHAR(20));
INSERT INTO GARA003 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Gruppo1,Numero1,Prestazione1,Tentativo1,nulli1,Progressioni1) VALUES
('T2003','0','','203','','1','1','','','','1','1','1.78','3','3','O  O  O  XO XXO XXX'),
('T2004','0','','204','','2','2','','','','1','2','1.75','1','1','O  O  XO O  XXX'),
('T2005','0','','205','','3','3','','','','1','3','1.75','3','3','O  XO O  XXO XXX'),
('T2006','0','','206','','4','4','','','','1','4','1.70','3','2','O  O  XXO XXX'),
('T2007','0','','207','','5','5','','','','1','5','1.70','1','0','O  O  O  XXX'),
('T2008','0','','208','','6','6','','','','1','6','1.65','1','1','XO O  XXX'),
('T2009','0','','209','','7','7','','','','1','7','1.65','3','2','O  XXO XXX'),
('T2010','0','','210','','8','8','','','','1','8','1.60','1','0','O  XXX'),
('T2011','0','','211','','9','9','','','','1','9','1.60','3','2','XXO XXX'),
('T2012','0','','212','3','0','0','','','','1','10','NM','','0','XXX');
CREATE TABLE progressioni (codGara VARCHAR(3), Turno VARCHAR(1), Gruppo VARCHAR(2), numero INT, misura VARCHAR(6));
INSERT INTO progressioni VALUES
('003','S','1',1,'1.60'),
('003','S','1',2,'1.65'),
('003','S','1',3,'1.70'),
('003','S','1',4,'1.75'),
('003','S','1',5,'1.78'),
('003','S','1',6,'1.81');
CREATE TABLE GARA004 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Gruppo1 VARCHAR(20), Numero1 VARCHAR(20), migliore1 VARCHAR(20), Prestazione11 VARCHAR(20), Prestazione12 VARCHAR(20), Prestazione13 VARCHAR(20), Prestazione14 VARCHAR(20), Prestazione15 VARCHAR(20), Prestazione16 VARCHAR(20), Vento11 VARCHAR(20), Vento12 VARCHAR(20), Vento13 VARCHAR(20), Vento14 VARCHAR(20), Vento15 VARCHAR(20), Vento16 VARCHAR(20), VentoMigliore1 VARCHAR(20), Pettorale2 VARCHAR(20), TipoCL2 VARCHAR(20), Classifica2 VARCHAR(20), ClassificaF2 VARCHAR(20), Passaggio2 VARCHAR(20), Piazzamento2 VARCHAR(20), Record2 VARCHAR(20), Gruppo2 VARCHAR(20), Numero2 VARCHAR(20), migliore2 VARCHAR(20), Prestazione21 VARCHAR(20), Prestazione22 VARCHAR(20), Prestazione23 VARCHAR(20), Prestazione24 VARCHAR(20), Prestazione25 VARCHAR(20), Prestazione26 VARCHAR(20), Vento21 VARCHAR(20), Vento22 VARCHAR(20), Vento23 VARCHAR(20), Vento24 VARCHAR(20), Vento25 VARCHAR(20), Vento26 VARCHAR(20), VentoMigliore2 VARCHAR(20), U3Ordine VARCHAR(20));
INSERT INTO GARA004 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Gruppo1,Numero1,migliore1,Prestazione11,Prestazione12,Prestazione13,Prestazione14,Prestazione15,Prestazione16,Vento11,Vento12,Vento13,Vento14,Vento15,Vento16,VentoMigliore1,Pettorale2,TipoCL2,Classifica2,ClassificaF2,Passaggio2,Piazzamento2,Record2,Gruppo2,Numero2,migliore2,Prestazione21,Prestazione22,Prestazione23,Prestazione24,Prestazione25,Prestazione26,Vento21,Vento22,Vento23,Vento24,Vento25,Vento26,VentoMigliore2,U3Ordine) VALUES
('T1003','0','','103','','2','2','Q','','','1','1','7.43','7.43','X','X','','','','+0.6','','','','','','+0.6','103','','6','6','','','','1','2','7.24','7.24','X','X','X','X','7.19','+0.0','','','','','+1.6','+0.0','3'),
('T1004','0','','104','','1','1','Q','','','1','2','7.50','7.46','7.42','7.50','','','','+0.3','+0.4','+1.1','','','','+1.1','104','','1','1','','','','1','1','7.52','7.49','7.49','7.52','7.39','X','7.27','+0.5','-0.8','+1.6','+0.2','','-0.8','+1.6','8'),
('T1005','0','','105','','3','3','Q','','','1','3','7.40','7.34','7.40','7.18','','','','+0.6','-0.1','+0.3','','','','-0.1','105','','2','2','','','','1','3','7.50','7.20','7.28','7.50','7.18','7.24','X','-0.2','-0.6','+0.4','-0.7','+1.5','','+0.4','7'),
('T1006','0','','106','','4','4','Q','','','1','4','7.33','7.11','X','7.33','','','','+0.5','','+0.7','','','','+0.7','106','','3','3','','','','1','4','7.38','X','7.26','7.09','7.38','7.21','7.27','','-0.6','+0.6','+1.1','-0.5','+1.3','+1.1','4'),
('T1007','0','','107','','5','5','Q','','','1','5','7.31','7.09','7.18','7.31','','','','+1.1','+0.4','+0.4','','','','+0.4','107','','4','4','','','','1','5','7.36','7.14','7.36','7.32','7.18','X','7.15','+1.4','+1.4','-0.3','-0.9','','+1.1','+1.4','6'),
('T1008','0','','108','','6','6','Q','','','1','6','7.25','6.92','7.25','7.04','','','','+1.1','+1.5','+1.0','','','','+1.5','108','','5','5','','','','1','6','7.33','7.16','7.33','7.08','7.22','7.17','7.03','+1.8','+0.1','-0.4','+1.7','+1.0','+1.0','+0.1','5'),
('T1009','0','','109','','9','9','','','','1','7','6.88','X','6.88','X','','','','','-0.6','','','','','-0.6','','','','','','','','','','','','','','','','','','','','','','','',''),
('T1010','0','','110','','7','7','Q','','','1','8','7.04','6.79','7.04','6.93','','','','-0.3','-0.8','+1.7','','','','-0.8','110','','7','7','','','','1','7','7.07','7.06','6.85','7.07','6.93','6.85','X','+1.3','+1.4','+1.9','+1.8','-0.6','','+1.9','2'),
('T1011','0','','111','','8','8','Q','','','1','9','6.96','6.96','6.79','6.71','','','','-0.2','+1.7','-0.5','','','','-0.2','111','','8','8','','','','1','8','7.05','6.99','7.05','6.90','X','6.94','6.86','-0.6','+1.0','-0.6','','+0.6','+1.6','+1.0','1'),
('T1012','0','','112','','10','10','','','','1','10','6.71','6.66','6.67','6.71','','','','+0.5','-1.0','+0.7','','','','+0.7','','','','','','','','','','','','','','','','','','','','','','','','');
CREATE TABLE PedanaTV (codgara VARCHAR(3), Fase VARCHAR(1), Turno VARCHAR(2), PettCurr VARCHAR(5), Pettnext VARCHAR(5));
INSERT INTO PedanaTV VALUES
('004','Q','1','106','107'),
('004','F','1','111','110'),
('102','S','1','303','304');
CREATE TABLE GARA005 (CodSoci VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Batteria1 VARCHAR(20), Corsia1 VARCHAR(20), Prestazione1 VARCHAR(20));
INSERT INTO GARA005 (CodSoci,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Batteria1,Corsia1,Prestazione1) VALUES
('MI001','0','','501','','1','1','','','','1','4','44.97'),
('TO002','0','','502','','2','2','','','','1','5','45.15'),
('RM003','0','','503','','3','3','','','','1','3','45.47'),
('FI004','0','','504','','4','4','','','','1','6','45.79'),
('BO005','0','','505','','5','5','','','','1','2','46.09'),
('NA006','0','','506','','6','6','','','','1','7','46.47'),
('VE007','0','','507','','7','7','','','','1','1','46.71'),
('GE008','0','','508','1','','','','','','1','8','');
CREATE TABLE GARA006 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Batteria1 VARCHAR(20), Corsia1 VARCHAR(20), Prestazione1 VARCHAR(20));
INSERT INTO GARA006 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Batteria1,Corsia1,Prestazione1) VALUES
('T1006','0','','106','','1','  1','','','','1','','0:30:10'),
('T1005','0','','105','','2','  2','','','','1','','0:30:20'),
('T1012','0','','112','','3','  3','','','','1','','0:30:30'),
('T1014','0','','114','','4','  4','','','','1','','0:30:40'),
('T1001','0','','101','','5','  5','','','','1','','0:30:50'),
('T1011','0','','111','','6','  6','','','','1','','0:31:00'),
('T1013','0','','113','','7','  7','','','','1','','0:31:10'),
('T1010','0','','110','','8','  8','','','','1','','0:31:20'),
('T1002','0','','102','','9','  9','','','','1','','0:31:30'),
('T1007','0','','107','','10',' 10','','','','1','','0:31:40'),
('T1003','0','','103','','11',' 11','','','','1','','0:32:40'),
('T2006','0','','206','','12',' 12','','','','1','','0:33:40'),
('T1004','0','','104','','13',' 13','','','','1','','0:34:40'),
('T2005','0','','205','','14',' 14','','','','1','','0:35:40'),
('T2008','0','','208','','15',' 15','','','','1','','0:36:40'),
('T2010','0','','210','','16',' 16','','','','1','','0:37:40'),
('T1008','0','','108','','17',' 17','','','','1','','0:38:40'),
('T2007','0','','207','','18',' 18','','','','1','','0:39:40'),
('T2002','0','','202','','19',' 19','','','','1','','0:40:40'),
('T2004','0','','204','','20',' 20','','','','1','','0:41:40'),
('T2003','0','','203','','21',' 21','','','','1','','0:42:40'),
('T2001','0','','201','','22',' 22','','','','1','','0:43:40'),
('T1009','0','','109','','23',' 23','','','','1','','0:44:40'),
('T2009','0','','209','','24',' 24','','','','1','','0:45:40');
CREATE TABLE GARA101 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Batteria1 VARCHAR(20), Corsia1 VARCHAR(20), Prestazione1 VARCHAR(20));
INSERT INTO GARA101 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Batteria1,Corsia1,Prestazione1) VALUES
('T3003','0','','303','','1','1','','','','1','3','8.11'),
('T3001','0','','301','','2','2','','','','1','4','8.19'),
('T3007','0','','307','','3','3','','','','1','5','8.33'),
('T3005','0','','305','','4','4','','','','1','6','8.85'),
('T3008','0','','308','','1','1','','','','2','3','8.23'),
('T3002','0','','302','','2','2','','','','2','4','8.27'),
('T3006','0','','306','','3','3','','','','2','5','8.58'),
('T3004','0','','304','','4','4','','','','2','6','8.70');
CREATE TABLE GARA102 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Gruppo1 VARCHAR(20), Numero1 VARCHAR(20), migliore1 VARCHAR(20), Prestazione11 VARCHAR(20), Prestazione12 VARCHAR(20), Prestazione13 VARCHAR(20), Prestazione14 VARCHAR(20), Prestazione15 VARCHAR(20), Prestazione16 VARCHAR(20), Vento11 VARCHAR(20), Vento12 VARCHAR(20), Vento13 VARCHAR(20), Vento14 VARCHAR(20), Vento15 VARCHAR(20), Vento16 VARCHAR(20), VentoMigliore1 VARCHAR(20), U3Ordine VARCHAR(20));
INSERT INTO GARA102 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Gruppo1,Numero1,migliore1,Prestazione11,Prestazione12,Prestazione13,Prestazione14,Prestazione15,Prestazione16,Vento11,Vento12,Vento13,Vento14,Vento15,Vento16,VentoMigliore1,U3Ordine) VALUES
('T3001','0','','301','','4','4','','','','1','1','4.97','4.42','4.72','4.97','','','','-0.8','+0.8','-0.7','','','','-0.7',''),
('T3002','0','','302','','5','5','','','','1','2','4.94','4.90','4.50','4.94','','','','+1.0','-0.2','-0.2','','','','-0.2',''),
('T3003','0','','303','','8','8','','','','1','3','4.63','4.62','4.38','4.63','','','','-0.3','-0.1','+0.4','','','','+0.4',''),
('T3004','0','','304','','7','7','','','','1','4','4.77','4.65','4.77','4.57','','','','+0.9','-0.8','+0.8','','','','-0.8',''),
('T3005','0','','305','','2','2','','','','1','5','5.09','4.51','5.09','4.38','','','','-0.5','+0.8','-0.6','','','','+0.8',''),
('T3006','0','','306','','3','3','','','','1','6','5.06','4.98','5.04','5.06','','','','+0.4','+0.9','-0.2','','','','-0.2',''),
('T3007','0','','307','','6','6','','','','1','7','4.78','4.78','4.76','4.75','','','','-0.3','-0.4','+0.6','','','','-0.3',''),
('T3008','0','','308','','1','1','','','','1','8','5.11','4.47','5.11','4.54','','','','-1.0','-0.8','-0.5','','','','-0.8','');
CREATE TABLE GARA103 (NTessera VARCHAR(20), PuntiTot VARCHAR(20), Titolo VARCHAR(20), Pettorale1 VARCHAR(20), TipoCL1 VARCHAR(20), Classifica1 VARCHAR(20), ClassificaF1 VARCHAR(20), Passaggio1 VARCHAR(20), Piazzamento1 VARCHAR(20), Record1 VARCHAR(20), Gruppo1 VARCHAR(20), Numero1 VARCHAR(20), migliore1 VARCHAR(20), Prestazione11 VARCHAR(20), Prestazione12 VARCHAR(20), Prestazione13 VARCHAR(20), Prestazione14 VARCHAR(20), Prestazione15 VARCHAR(20), Prestazione16 VARCHAR(20), Vento11 VARCHAR(20), Vento12 VARCHAR(20), Vento13 VARCHAR(20), Vento14 VARCHAR(20), Vento15 VARCHAR(20), Vento16 VARCHAR(20), VentoMigliore1 VARCHAR(20), U3Ordine VARCHAR(20));
INSERT INTO GARA103 (NTessera,PuntiTot,Titolo,Pettorale1,TipoCL1,Classifica1,ClassificaF1,Passaggio1,Piazzamento1,Record1,Gruppo1,Numero1,migliore1,Prestazione11,Prestazione12,Prestazione13,Prestazione14,Prestazione15,Prestazione16,Vento11,Vento12,Vento13,Vento14,Vento15,Vento16,VentoMigliore1,U3Ordine) VALUES
('T3001','0','','301','','8','8','','','','1','1','10.52','10.52','9.56','9.66','','','','','','','','','','',''),
('T3002','0','','302','','1','1','','','','1','2','11.49','9.30','9.03','11.49','','','','','','','','','','',''),
('T3003','0','','303','','6','6','','','','1','3','11.29','10.04','11.29','10.55','','','','','','','','','','',''),
('T3004','0','','304','','4','4','','','','1','4','11.35','9.11','10.77','11.35','','','','','','','','','','',''),
('T3005','0','','305','','3','3','','','','1','5','11.42','11.42','9.65','9.45','','','','','','','','','','',''),
('T3006','0','','306','','5','5','','','','1','6','11.33','11.33','10.57','10.33','','','','','','','','','','',''),
('T3007','0','','307','','7','7','','','','1','7','10.68','9.51','10.11','10.68','','','','','','','','','','',''),
('T3008','0','','308','','2','2','','','','1','8','11.49','9.68','11.01','11.49','','','','','','','','','','','');
CREATE TABLE GareDatiGen (Codgara VARCHAR(3), Turno VARCHAR(1), BatGrup CHAR(3), OraInizio VARCHAR(5), OraFine VARCHAR(5), Vento VARCHAR(5), CorsePass VARCHAR(40));
INSERT INTO GareDatiGen VALUES
('001','B',' 1','10:30','10:31','+0.8',''),
('001','B',' 2','10:38','10:39','-0.3',''),
('001','F',' 1','17:30','17:31','+1.1',''),
('002','S',' 1','11:15','11:20','','  400  800 1200'),
('101','S',' 1','11:00','11:01','+0.4',''),
('101','S',' 2','11:06','11:07','+1.3','');
CREATE TABLE FGDns (gara VARCHAR(3), fase VARCHAR(1), pettorale VARCHAR(5));
INSERT INTO FGDns VALUES
('001','B','112');
CREATE TABLE SocRegole (Codice VARCHAR(3), Intestazione VARCHAR(60), IntBreve VARCHAR(20), NumGareCom VARCHAR(3));
INSERT INTO SocRegole VALUES
('C01','Classifica di Società Uomini','SOCIETA U','3'),
('C02','Classifica di Società Donne','SOCIETA D','3');
CREATE TABLE SocPunti (CodClas VARCHAR(3), CodSoc VARCHAR(5), Classifica INT, Punti VARCHAR(6), Piazzamenti VARCHAR(40), RispettoRegole VARCHAR(1));
INSERT INTO SocPunti VALUES
('C01','NA006',1,'40','    8    2    7','S'),
('C01','FI004',2,'40','    8    7    5','S'),
('C01','VE007',3,'38','    4    4    6','S'),
('C01','GE008',4,'23','    4    3    7','S'),
('C01','BO005',5,'20','    6    1    3','S'),
('C01','MI001',6,'10','    1    2    5','S'),
('C01','RM003',7,'9','    7    3    1','S'),
('C01','TO002',8,'8','    2    7    5','N'),
('C02','FI004',1,'37','    1    5','S'),
('C02','GE008',2,'36','    6    6','S'),
('C02','TO002',3,'26','    6    4','S'),
('C02','VE007',4,'25','    1    5','S'),
('C02','MI001',5,'23','    4    6','S'),
('C02','BO005',6,'19','    3    1','S'),
('C02','NA006',7,'18','    6    7','S'),
('C02','RM003',8,'10','    2    8','N');
CREATE TABLE Combinate (Codice VARCHAR(3), Intestazione VARCHAR(60), IntBreve VARCHAR(20), NumGareCom VARCHAR(3));
INSERT INTO Combinate VALUES
('901','Triathlon Ragazzi','TRIATHLON R','3');
CREATE TABLE CombinateGare (Codice VARCHAR(3), CodGara VARCHAR(3));
INSERT INTO CombinateGare VALUES
('901','101'),
('901','102'),
('901','103');
CREATE TABLE ComPunti (CodClas VARCHAR(3), Ntessera VARCHAR(10), Punti VARCHAR(6), Classifica INT, RispettoRegole VARCHAR(1), Piazzamenti VARCHAR(40));
INSERT INTO ComPunti VALUES
('901','T3005','1416',1,'S','    2    3    7'),
('901','T3002','1414',2,'S','    1    7    1'),
('901','T3001','1185',3,'S','    5    5    4'),
('901','T3008','1170',4,'S','    2    3    7'),
('901','T3004','1154',5,'S','    6    8    3'),
('901','T3003','1105',6,'S','    5    3    1'),
('901','T3007','993',7,'S','    7    3    1'),
('901','T3006','905',8,'S','    4    2    1');
CREATE TABLE Medaglieredati (CodClas VARCHAR(3), CodSoc VARCHAR(5), Classifica VARCHAR(2), Parità VARCHAR(1), Oro VARCHAR(3), Argento VARCHAR(3), Bronzo VARCHAR(3), Altre VARCHAR(3), Totale VARCHAR(3));
INSERT INTO Medaglieredati VALUES
('M01','MI001','1','','3','1','0','2','6'),
('M01','TO002','2','','2','2','1','0','5'),
('M01','RM003','3','','2','0','2','1','5'),
('M01','FI004','4','','1','2','1','3','7'),
('M01','BO005','5','','1','1','1','1','4'),
('M01','NA006','6','','0','1','2','2','5'),
('M01','VE007','7','','0','1','1','0','2'),
('M01','GE008','8','','0','0','1','4','5');

DROP DATABASE IF EXISTS sigmarecord;
CREATE DATABASE sigmarecord CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE sigmarecord;
CREATE TABLE record (Tipo VARCHAR(40), Gara VARCHAR(40), Categoria VARCHAR(40), Prestazione VARCHAR(40), Vento VARCHAR(40), NazioneAtl VARCHAR(40), Atleta VARCHAR(40), data VARCHAR(40), luogo VARCHAR(40), peso VARCHAR(40), attivita VARCHAR(40));
INSERT INTO record VALUES
('RC','03','SM','10.21','+0.6','ITA','Ugo Valli','14/05/2022','Sigma','','O'),
('RI','03','SM','9.99','+0.9','ITA','Dario Neri','01/08/2021','Roma','','O'),
('RC','11','SF','4:08.40','','ITA','Irene Sala','15/05/2023','Sigma','','O'),
('RI','11','SF','3:58.70','','ITA','Nora Basso','23/06/2023','Firenze','','O'),
('RC','ALTO','SF','1.86','','ITA','Lia Monti','16/05/2021','Sigma','','O'),
('RC','LUNGO','SM','7.92','+1.4','ITA','Ivo Testa','13/05/2024','Sigma','','O'),
('RC','01','SM','6.60','','ITA','Ugo Valli','10/02/2024','Ancona','','I');

-- Chip timing of the road race (Gare 006): lettori = readers (checkpoints) with their distance in metres;
-- passaggi = one row per chip passage: reader, bib (= GARA006.Pettorale1 in the meet), lap at that reader,
-- race time in whole seconds from the start. Rows arrive in time order (id); readers 1-3 are the 2.5, 5 and
-- 7.5 km points, reader 4 the finish.
DROP DATABASE IF EXISTS chip;
CREATE DATABASE chip CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE chip;
CREATE TABLE lettori (id_lettore INT PRIMARY KEY, descrizione VARCHAR(40), distanza INT);
CREATE TABLE passaggi (id INT AUTO_INCREMENT PRIMARY KEY, id_lettore INT NOT NULL, pettorale VARCHAR(10) NOT NULL, giro INT NOT NULL DEFAULT 1, tempo INT NOT NULL, KEY (id_lettore, giro, tempo));
INSERT INTO lettori VALUES
(1,'Km 2,5',2500),
(2,'Km 5',5000),
(3,'Km 7,5',7500),
(4,'Arrivo',10000);
INSERT INTO passaggi (id_lettore,pettorale,giro,tempo) VALUES
(1,'101',1,439),
(1,'112',1,447),
(1,'113',1,455),
(1,'111',1,456),
(1,'106',1,458),
(1,'105',1,464),
(1,'102',1,470),
(1,'114',1,476),
(1,'107',1,479),
(1,'110',1,492),
(1,'103',1,493),
(1,'206',1,496),
(1,'104',1,535),
(1,'205',1,548),
(1,'210',1,557),
(1,'208',1,561),
(1,'108',1,587),
(1,'207',1,614),
(1,'203',1,617),
(1,'202',1,628),
(1,'204',1,641),
(1,'201',1,654),
(1,'109',1,687),
(1,'209',1,690),
(2,'106',1,896),
(2,'101',1,908),
(2,'111',1,909),
(2,'113',1,924),
(2,'114',1,924),
(2,'102',1,926),
(2,'105',1,928),
(2,'107',1,929),
(2,'112',1,936),
(2,'110',1,962),
(2,'103',1,990),
(2,'104',1,1016),
(2,'206',1,1026),
(2,'205',1,1054),
(2,'208',1,1083),
(2,'210',1,1148),
(2,'108',1,1169),
(2,'207',1,1184),
(2,'202',1,1213),
(2,'204',1,1237),
(2,'201',1,1289),
(2,'203',1,1294),
(3,'106',1,1332),
(2,'109',1,1348),
(2,'209',1,1348),
(3,'105',1,1355),
(3,'111',1,1386),
(3,'114',1,1386),
(3,'112',1,1395),
(3,'101',1,1402),
(3,'110',1,1415),
(3,'102',1,1416),
(3,'113',1,1424),
(3,'107',1,1447),
(3,'103',1,1448),
(3,'206',1,1537),
(3,'104',1,1575),
(3,'205',1,1601),
(3,'208',1,1625),
(3,'210',1,1676),
(3,'108',1,1720),
(3,'207',1,1799),
(4,'106',1,1810),
(4,'105',1,1820),
(4,'112',1,1830),
(4,'114',1,1840),
(4,'101',1,1850),
(3,'202',1,1854),
(3,'204',1,1854),
(4,'111',1,1860),
(4,'113',1,1870),
(4,'110',1,1880),
(4,'102',1,1890),
(4,'107',1,1900),
(3,'203',1,1935),
(4,'103',1,1960),
(3,'201',1,1970),
(3,'109',1,1989),
(4,'206',1,2020),
(3,'209',1,2061),
(4,'104',1,2080),
(4,'205',1,2140),
(4,'208',1,2200),
(4,'210',1,2260),
(4,'108',1,2320),
(4,'207',1,2380),
(4,'202',1,2440),
(4,'204',1,2500),
(4,'203',1,2560),
(4,'201',1,2620),
(4,'109',1,2680),
(4,'209',1,2740);
