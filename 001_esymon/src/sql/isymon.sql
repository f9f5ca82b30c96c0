-- eSymon database isymon (MariaDB/MySQL): tables, lookup rows, per-user views, procedures.
-- Load as root: mariadb < isymon.sql. Program users are MariaDB accounts 'name'@'localhost';
-- after creating one, run CALL make_user_views('name') to create the views the program reads.
-- fEditUser creates, changes and drops such accounts: the account using it needs the global CREATE USER
-- privilege and SELECT on mysql.* (SHOW GRANTS of other accounts in GetUserRights).

CREATE DATABASE isymon CHARACTER SET utf8mb4;
USE isymon;

-- Areas, users and their rights
CREATE TABLE Areas (AID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100) NOT NULL, Lang VARCHAR(10),
  Proj INT, OptionalSTR VARCHAR(500), Proj2Conv INT);
CREATE TABLE User_areas (UID INT AUTO_INCREMENT PRIMARY KEY, User_name VARCHAR(80), Area VARCHAR(100));
-- Role: Master, Supervizor, Localadmin, Geologist, Geophysicist, Surveyor or Reader (vMyDetails_<user>)
CREATE TABLE Users (User_name VARCHAR(80) PRIMARY KEY, Email VARCHAR(255), Company VARCHAR(255), Role VARCHAR(30));
CREATE TABLE user_entries (UID INT AUTO_INCREMENT PRIMARY KEY, User_name VARCHAR(80), Type VARCHAR(50),
  Job VARCHAR(50), Value TEXT);
CREATE TABLE AreaForms (FrID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myCase VARCHAR(50),
  myType VARCHAR(50), Form VARCHAR(255));
CREATE TABLE Authors (AuID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), Author VARCHAR(255));
CREATE TABLE AlertRecipients (ARID INT AUTO_INCREMENT PRIMARY KEY, Name VARCHAR(255), Email VARCHAR(255),
  Area VARCHAR(100), TypMon VARCHAR(100));
CREATE TABLE Warning (WID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100),
  Variable VARCHAR(100), myCode VARCHAR(50), myValue VARCHAR(100), myLimit DOUBLE, Operator VARCHAR(5));
CREATE TABLE Deleted_data (DDID INT AUTO_INCREMENT PRIMARY KEY, myUser VARCHAR(80), Area VARCHAR(100),
  myTable VARCHAR(255), myColumn VARCHAR(255), Record TEXT, myDate DATETIME);
CREATE TABLE ConvergComment (CCID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), OID INT, myComment TEXT);

-- Types of an area: monitoring, tunnel tube, mouth, stope, documents
CREATE TABLE TypMon (TID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100),
  FormWrite VARCHAR(50), FormRead VARCHAR(50), ShapeType VARCHAR(10) DEFAULT 'pnts');
CREATE TABLE TypTube (TTID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100));
CREATE TABLE TypMouth (MoID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100));
CREATE TABLE TypStope (StID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100),
  Family VARCHAR(50));
CREATE TABLE TypDoc (DocTID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100));
CREATE TABLE TypSubDoc (DocSTID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), myType VARCHAR(100));

-- Monitored objects
CREATE TABLE Objects_pnts (OID INT AUTO_INCREMENT PRIMARY KEY, OrigID VARCHAR(100), Short_name VARCHAR(100),
  Area VARCHAR(100), Type VARCHAR(100), Lat_dec DOUBLE, Lon_dec DOUBLE, Tube VARCHAR(100), Mouth VARCHAR(100),
  Stope VARCHAR(100), MetricPoint DOUBLE, Azimuth DOUBLE, Depth DOUBLE, Description TEXT,
  Operating TINYINT(1) NOT NULL DEFAULT 1, Monitoring_point VARCHAR(100));
CREATE TABLE Objects_plgs (OIDplg INT AUTO_INCREMENT PRIMARY KEY, OID INT, PlgName VARCHAR(100),
  Area VARCHAR(100), Type VARCHAR(100), CoordLst TEXT, Description TEXT, Operating TINYINT(1) NOT NULL DEFAULT 1);
CREATE TABLE Objects_data (ODID INT AUTO_INCREMENT PRIMARY KEY, OID INT, Short_name VARCHAR(100),
  Area VARCHAR(100), Parameter VARCHAR(100), Depth DOUBLE, ValPar VARCHAR(255));
CREATE TABLE ObjectsRL (RLID INT AUTO_INCREMENT PRIMARY KEY, OID INT, Short_name VARCHAR(100), myDate DATETIME,
  RL DOUBLE);
CREATE TABLE OrderObjects (OOID INT AUTO_INCREMENT PRIMARY KEY, OID INT, Ord INT, Short_name VARCHAR(100),
  Area VARCHAR(100));
CREATE TABLE Documents (DID INT AUTO_INCREMENT PRIMARY KEY, Doc_link VARCHAR(500), Doc_name VARCHAR(255),
  OID INT, Short_name VARCHAR(100), Area VARCHAR(100), Type VARCHAR(100), EditedDate DATETIME);
CREATE TABLE ParamObjectLimit (LID INT AUTO_INCREMENT PRIMARY KEY, PID INT, Param_name VARCHAR(100), OID INT,
  Short_name VARCHAR(100), Depth DOUBLE, Area VARCHAR(100), Limit_type VARCHAR(100), Min DOUBLE, Max DOUBLE);

-- Measurements: one SampleTab row per object and time, its values in ValueTab or GeolDokTab
CREATE TABLE SampleTab (SID INT AUTO_INCREMENT PRIMARY KEY, Short_name VARCHAR(100), myDate DATETIME,
  myType VARCHAR(100), Area VARCHAR(100), Staff VARCHAR(255), Method VARCHAR(255), Lab VARCHAR(255),
  LabNum VARCHAR(100), Material VARCHAR(50), myComment TEXT, Old TEXT, Edited VARCHAR(255), OID INT,
  EditedDate DATETIME, Depth DOUBLE, ValueType INT, Geology VARCHAR(255));
-- No auto-increment column: the value rows of a script take their SID from LAST_INSERT_ID() of the sample.
CREATE TABLE ValueTab (SID INT, Parameter VARCHAR(100), Operator VARCHAR(5),
  ValPar DOUBLE, Old TEXT, Edited VARCHAR(255), KEY (SID));
CREATE TABLE GeolDokTab (GDID INT AUTO_INCREMENT PRIMARY KEY, SID INT, OID INT, Short_name VARCHAR(100),
  Entity VARCHAR(100), Param_name VARCHAR(100), Value TEXT, Unit VARCHAR(20), Old TEXT, Edited VARCHAR(255));

-- Map services of an area
CREATE TABLE WMS_services (WID INT AUTO_INCREMENT PRIMARY KEY, Area VARCHAR(100), WMS_name VARCHAR(100),
  WMS_address VARCHAR(500));
CREATE TABLE WMS_params (WPID INT AUTO_INCREMENT PRIMARY KEY, WID INT, Param_name VARCHAR(100),
  Param_value VARCHAR(500));

-- Lookup tables
CREATE TABLE epsg (EPSG INT PRIMARY KEY, Descript VARCHAR(255), Proj4 VARCHAR(500));
CREATE TABLE esri (EPSG INT PRIMARY KEY, Descript VARCHAR(255), Proj4 VARCHAR(500));
CREATE TABLE Material (MID INT PRIMARY KEY, Material VARCHAR(50));
CREATE TABLE ValueType (VTID INT AUTO_INCREMENT PRIMARY KEY, ValueType INT, Description VARCHAR(100),
  LangName VARCHAR(10));
CREATE TABLE Weir (myTypeID TINYINT UNSIGNED PRIMARY KEY, myType VARCHAR(50), ListOfParams VARCHAR(255));
INSERT INTO Weir VALUES (0,'Direct','FlowType,min,max,ConnSlave'),(1,'Thompson','FlowType,min,max,ConnSlave'),
 (2,'Poncelet','FlowType,ChannelWidth,WeirWidth,S,min,max,ConnSlave');
CREATE TABLE Param_rel_abs (RAID INT AUTO_INCREMENT PRIMARY KEY, Relative VARCHAR(100), Absolute VARCHAR(100));
CREATE TABLE ParamTranslat (PTID INT PRIMARY KEY, Kod VARCHAR(20), Lang VARCHAR(10), Parameter VARCHAR(255));
-- One parameter table and one order table per language (the Lang of Areas)
CREATE TABLE Parameter_EN (PID INT PRIMARY KEY, Param_name VARCHAR(100), Param_orig VARCHAR(100),
  Uni_name VARCHAR(100), Unit_water VARCHAR(20), Unit_air VARCHAR(20), Unit_soil VARCHAR(20),
  Negative TINYINT UNSIGNED NOT NULL DEFAULT 0);
CREATE TABLE OrderParam_EN (PID INT PRIMARY KEY, Ord INT);

INSERT INTO epsg VALUES (4326, 'WGS 84', '+proj=longlat +datum=WGS84 +no_defs'),
(3857, 'WGS 84 / Pseudo-Mercator', '+proj=merc +a=6378137 +b=6378137 +lat_ts=0 +lon_0=0 +x_0=0 +y_0=0 +k=1 +units=m +nadgrids=@null +wktext +no_defs'),
(5514, 'S-JTSK / Krovak East North', '+proj=krovak +lat_0=49.5 +lon_0=24.8333333333333 +alpha=30.2881397527778 +k=0.9999 +x_0=0 +y_0=0 +ellps=bessel +towgs84=589,76,480,0,0,0,0 +units=m +no_defs'),
(32633, 'WGS 84 / UTM zone 33N', '+proj=utm +zone=33 +datum=WGS84 +units=m +no_defs'),
(32634, 'WGS 84 / UTM zone 34N', '+proj=utm +zone=34 +datum=WGS84 +units=m +no_defs'),
(32635, 'WGS 84 / UTM zone 35N', '+proj=utm +zone=35 +datum=WGS84 +units=m +no_defs');
INSERT INTO esri VALUES (102067, 'S-JTSK Krovak East North', '+proj=krovak +lat_0=49.5 +lon_0=24.8333333333333 +alpha=30.2881397527778 +k=0.9999 +x_0=0 +y_0=0 +ellps=bessel +towgs84=589,76,480,0,0,0,0 +units=m +no_defs');
-- MID 1, 2 and 3 pick the Unit_water, Unit_air and Unit_soil column (ReadParam)
INSERT INTO Material VALUES (1, 'water'), (2, 'air'), (3, 'soil'), (4, 'Geology');
INSERT INTO ValueType (ValueType, Description, LangName) VALUES (1, 'Laboratory', 'EN'), (2, 'Field', 'EN'),
(1, 'Laboratorní', 'CZ'), (2, 'Terénní', 'CZ'), (1, 'Laboratórna', 'SK'), (2, 'Terénna', 'SK'),
(1, 'Лабораторна', 'BG'), (2, 'Полева', 'BG');
INSERT INTO Param_rel_abs (Relative, Absolute) VALUES ('Waterlevel', 'Waterlevel_abs');
-- Report layouts of the geological documentation; rows with an empty Area are copied to each new area
INSERT INTO AreaForms (Area, myCase, myType, Form) VALUES ('', 'GeologDocTunnel', 'btx', 'Reports.GeolBtx.rdlc'),
('', 'GeologDocTunnel', 'block', 'Reports.Geol.rdlc');
CREATE TRIGGER Areas_forms AFTER INSERT ON Areas FOR EACH ROW
  INSERT INTO AreaForms (Area, myCase, myType, Form) SELECT NEW.Area, myCase, myType, Form FROM AreaForms WHERE Area = '';

-- Parameters the forms look up by Uni_name: (PID, Uni_name, Unit_water, Unit_air, Unit_soil, Negative)
INSERT INTO Parameter_EN (PID, Uni_name, Unit_water, Unit_air, Unit_soil, Negative) VALUES
(1,'Waterlevel','m',NULL,NULL,1), (2,'Waterlevel_abs','m a.s.l.',NULL,NULL,1), (3,'Flow_rate','l/s',NULL,NULL,0),
(4,'Temp_field','°C','°C','°C',1), (5,'Cond_field','µS/cm',NULL,NULL,0), (6,'TDS_field','mg/l',NULL,NULL,0),
(7,'pH_field','-',NULL,NULL,0), (8,'ORP_field','mV',NULL,NULL,1), (9,'Dis_oxygen_field','mg/l',NULL,NULL,0),
(10,'Pressure','kPa','kPa',NULL,0), (11,'Temp','°C','°C','°C',1), (12,'Temp_lab','°C',NULL,NULL,1),
(13,'Cond','µS/cm',NULL,NULL,0), (14,'pH','-',NULL,'-',0), (15,'pH_lab','-',NULL,'-',0), (16,'TDS','mg/l',NULL,NULL,0),
(17,'TDS_lab','mg/l',NULL,NULL,0), (18,'Na','mg/l',NULL,'mg/kg',0), (19,'K','mg/l',NULL,'mg/kg',0),
(20,'Ca','mg/l',NULL,'mg/kg',0), (21,'Mg','mg/l',NULL,'mg/kg',0), (22,'NH4','mg/l',NULL,'mg/kg',0),
(23,'N_Ammonium','mg/l',NULL,'mg/kg',0), (24,'Cl','mg/l',NULL,'mg/kg',0), (25,'SO4','mg/l',NULL,'mg/kg',0),
(26,'HCO3','mg/l',NULL,NULL,0), (27,'NO3','mg/l',NULL,'mg/kg',0), (28,'NO3-N','mg/l',NULL,'mg/kg',0),
(29,'displacement',NULL,NULL,'mm',1), (30,'Zero_flag',NULL,NULL,'-',0), (31,'CumA',NULL,NULL,'mm',1),
(32,'CumB',NULL,NULL,'mm',1), (33,'IncA',NULL,NULL,'mm',1), (34,'IncB',NULL,NULL,'mm',1),
(35,'CumTotal',NULL,NULL,'mm',1), (36,'CumAngle',NULL,NULL,'°',1), (37,'IncTotal',NULL,NULL,'mm',1),
(38,'IncAngle',NULL,NULL,'°',1), (39,'displacement_discrete',NULL,NULL,'mm',1),
(40,'displacement_cumulative',NULL,NULL,'mm',1), (41,'X_survey',NULL,NULL,'m',1), (42,'Y_survey',NULL,NULL,'m',1),
(43,'Z_survey',NULL,NULL,'m',1), (44,'mx_survey',NULL,NULL,'mm',1), (45,'my_survey',NULL,NULL,'mm',1),
(46,'mz_survey',NULL,NULL,'mm',1), (47,'anchor_force',NULL,NULL,'kN',0), (48,'tilt_change_13',NULL,NULL,'mm/m',1),
(49,'subsidence_irregular_13',NULL,NULL,'mm',1), (50,'tilt_change_24',NULL,NULL,'mm/m',1),
(51,'subsidence_irregular_24',NULL,NULL,'mm',1), (52,'Ve_seis',NULL,NULL,'mm/s',1), (53,'Vn_seis',NULL,NULL,'mm/s',1),
(54,'Vz_seis',NULL,NULL,'mm/s',1), (55,'fe_seis',NULL,NULL,'Hz',0), (56,'fn_seis',NULL,NULL,'Hz',0),
(57,'fz_seis',NULL,NULL,'Hz',0), (58,'Delta_H',NULL,NULL,'mm',1), (59,'Delta_L',NULL,NULL,'mm',1),
(60,'Delta_stng',NULL,NULL,'mm',1), (61,'Heading_stng',NULL,NULL,'mm',1), (62,'Horizontal_offset',NULL,NULL,'mm',1),
(63,'H_converg',NULL,NULL,'mm',1), (64,'Vertical_offset',NULL,NULL,'mm',1), (65,'X_converg',NULL,NULL,'mm',1),
(66,'Y_converg',NULL,NULL,'mm',1);
UPDATE Parameter_EN SET Param_name = Uni_name, Param_orig = Uni_name;
INSERT INTO OrderParam_EN SELECT PID, PID FROM Parameter_EN;
CREATE TABLE Parameter_CZ LIKE Parameter_EN; INSERT INTO Parameter_CZ SELECT * FROM Parameter_EN;
CREATE TABLE Parameter_SK LIKE Parameter_EN; INSERT INTO Parameter_SK SELECT * FROM Parameter_EN;
CREATE TABLE Parameter_BG LIKE Parameter_EN; INSERT INTO Parameter_BG SELECT * FROM Parameter_EN;
CREATE TABLE OrderParam_CZ LIKE OrderParam_EN; INSERT INTO OrderParam_CZ SELECT * FROM OrderParam_EN;
CREATE TABLE OrderParam_SK LIKE OrderParam_EN; INSERT INTO OrderParam_SK SELECT * FROM OrderParam_EN;
CREATE TABLE OrderParam_BG LIKE OrderParam_EN; INSERT INTO OrderParam_BG SELECT * FROM OrderParam_EN;

-- Codes of the geological documentation (the same rows as FillParamTranslat in PublicSubsFcsVars.vb)
INSERT INTO ParamTranslat (PTID, Kod, Lang, Parameter) VALUES
(1,'RouA','EN','Very Rough'), (2,'RouB','EN','Rough'), (3,'RouC','EN','Slightly Rough'), (4,'RouD','EN','Smooth'),
(5,'RouE','EN','Slickensided'), (6,'RouA','CZ','Velmi drsné'), (7,'RouB','CZ','Drsné'), (8,'RouC','CZ','Částečně drsné'),
(9,'RouD','CZ','Vyhladěné'), (10,'RouE','CZ','Hladké'), (11,'RouA','SK','Veľmi drsné'), (12,'RouB','SK','Drsné'),
(13,'RouC','SK','Čiastočne drsné'), (14,'RouD','SK','Vyhladené'), (15,'RouE','SK','Hladké'), (16,'WeaA','EN','Unweathered'),
(17,'WeaB','EN','Slightly Weathered'), (18,'WeaC','EN','Moderately Weathered'), (19,'WeaD','EN','Highly Weathered'), (20,'WeaE','EN','Decomposed'),
(21,'WeaA','CZ','Zdravá'), (22,'WeaB','CZ','Navětralá'), (23,'WeaC','CZ','Středně zvětralá'), (24,'WeaD','CZ','Vysoce zvětralá'),
(25,'WeaE','CZ','Rozložená'), (26,'WeaA','SK','Zdravá'), (27,'WeaB','SK','Navetralá'), (28,'WeaC','SK','Stredne zvetralá'),
(29,'WeaD','SK','Vysoko zvetralá'), (30,'WeaE','SK','Rozložená'), (31,'InfA','EN','None'), (32,'InfB','EN','Hard filling < 5 mm'),
(33,'InfC','EN','Hard filling > 5 mm'), (34,'InfD','EN','Soft filling < 5 mm'), (35,'InfE','EN','Soft filling >5 mm'), (36,'InfA','CZ','Není'),
(37,'InfB','CZ','Pevná < 5 mm'), (38,'InfC','CZ','Pevná > 5 mm'), (39,'InfD','CZ','Měkká < 5 mm'), (40,'InfE','CZ','Měkká > 5 mm'),
(41,'InfA','SK','Nie'), (42,'InfB','SK','Pevná < 5 mm'), (43,'InfC','SK','Pevná > 5 mm'), (44,'InfD','SK','Mäkká < 5 mm'),
(45,'InfE','SK','Mäkká > 5 mm'), (46,'GroA','EN','Dry'), (47,'GroB','EN','Damp'), (48,'GroC','EN','Wet'),
(49,'GroD','EN','Dripping'), (50,'GroE','EN','Flowing'), (51,'GroA','CZ','Suchá'), (52,'GroB','CZ','Vlhká'),
(53,'GroC','CZ','Mokrá'), (54,'GroD','CZ','Kapání'), (55,'GroE','CZ','Tečení'), (56,'GroA','SK','Suchá'),
(57,'GroB','SK','Vlhká'), (58,'GroC','SK','Mokrá'), (59,'GroD','SK','Kvapkanie'), (60,'GroE','SK','Tečenie'),
(61,'ShaA','EN','Flat'), (62,'ShaB','EN','Slightly Undulated'), (63,'ShaC','EN','Undulated'), (64,'ShaD','EN','Round'),
(65,'ShaE','EN','Irregular'), (66,'ShaA','CZ','Plochý'), (67,'ShaB','CZ','Mírně zvlněný'), (68,'ShaC','CZ','Zvlněný'),
(69,'ShaD','CZ','Oblý'), (70,'ShaE','CZ','Nepravidelný'), (71,'ShaA','SK','Plochý'), (72,'ShaB','SK','Mierne zvlnený'),
(73,'ShaC','SK','Zvlnený'), (74,'ShaD','SK','Oblý'), (75,'ShaE','SK','Nepravidelný'), (76,'PhoA','EN','Drawing of TF'),
(77,'PhoB','EN','Form'), (78,'PhoC','EN','Other Photo doc'), (79,'PhoA','CZ','Nákres čelby'), (80,'PhoB','CZ','Formulář'),
(81,'PhoC','CZ','Ostatní fotodok'), (82,'PhoA','SK','Nákres čelby'), (83,'PhoB','SK','Formulár'), (84,'PhoC','SK','Ostatná fotodok'),
(85,'PhoD','EN','Final pdf'), (86,'PhoD','CZ','Finální pdf'), (87,'PhoD','SK','Finálne pdf'), (88,'StaA','EN','Stable'),
(89,'StaB','EN','Temporarily stable'), (90,'StaC','EN','Unstable'), (91,'StaA','CZ','Stabilní'), (92,'StaB','CZ','Dočasně stabilní'),
(93,'StaC','CZ','Nestabilní'), (94,'StaA','SK','Stabilná'), (95,'StaB','SK','Dočasně stabilná'), (96,'StaC','SK','Nestabilná'),
(97,'PhoE','EN','3D model'), (98,'PhoE','CZ','3D model'), (99,'PhoE','SK','3D model'), (100,'PhoF','EN','Other doc'),
(101,'PhoF','CZ','Další dok'), (102,'PhoF','SK','Ďalšia dok'), (103,'RouA','BG','Много груб'), (104,'RouB','BG','Груб'),
(105,'RouC','BG','Леко груб'), (106,'RouD','BG','Изгладеното'), (107,'RouE','BG','Гладка'), (108,'WeaA','BG','Непокрита'),
(109,'WeaB','BG','Леко изморена'), (110,'WeaC','BG','Умерено изморен'), (111,'WeaD','BG','Силно изморен'), (112,'WeaE','BG','Разпадане'),
(113,'InfA','BG','Нито един'), (114,'InfB','BG','Твърдо пълнене <5 мм'), (115,'InfC','BG','Твърдо пълнене> 5 мм'), (116,'InfD','BG','Мек пълнеж <5 мм'),
(117,'InfE','BG','Мек пълнеж> 5 мм'), (118,'GroA','BG','Подсушете'), (119,'GroB','BG','Влажен'), (120,'GroC','BG','Мокър'),
(121,'GroD','BG','Капене'), (122,'GroE','BG','Течаща'), (123,'ShaA','BG','Апартамент'), (124,'ShaB','BG','Леко необработен'),
(125,'ShaC','BG','Вълнообразно'), (126,'ShaD','BG','Кръгъл'), (127,'ShaE','BG','Нередовна'), (128,'PhoA','BG','Чертеж на челната площ'),
(129,'PhoB','BG','Форма'), (130,'PhoC','BG','Друга фотодокументация'), (131,'PhoD','BG','Окончателен pdf'), (132,'StaA','BG','Стабилен'),
(133,'StaB','BG','Временно стабилен'), (134,'StaC','BG','Нестабилна'), (135,'PhoE','BG','3Д модел'), (136,'PhoF','BG','Други документация'),
(137,'PhoG','EN','Measured outflows'), (138,'PhoG','CZ','Měření výtoků'), (139,'PhoG','SK','Meranie výtokov'), (140,'PhoG','BG','Измерване на заустванията'),
(141,'Rou1','EN','n/a'), (142,'Rou1','CZ','n/a'), (143,'Rou1','SK','n/a'), (144,'Rou1','BG','n/a'),
(145,'Wea1','EN','n/a'), (146,'Wea1','CZ','n/a'), (147,'Wea1','SK','n/a'), (148,'Wea1','BG','n/a'),
(149,'Sha1','EN','n/a'), (150,'Sha1','CZ','n/a'), (151,'Sha1','SK','n/a'), (152,'Sha1','BG','n/a'),
(153,'Inf1','EN','n/a'), (154,'Inf1','CZ','n/a'), (155,'Inf1','SK','n/a'), (156,'Inf1','BG','n/a'),
(157,'Gro1','EN','n/a'), (158,'Gro1','CZ','n/a'), (159,'Gro1','SK','n/a'), (160,'Gro1','BG','n/a');

DELIMITER //
CREATE PROCEDURE run_sql(IN s TEXT)
BEGIN
  SET @s = s; PREPARE st FROM @s; EXECUTE st; DEALLOCATE PREPARE st;
END//

-- Views and the axis table of one program user; the views show the areas listed for the user in User_areas
CREATE PROCEDURE make_user_views(IN u VARCHAR(80))
BEGIN
  DECLARE n VARCHAR(170) DEFAULT REPLACE(u, '`', '``');
  DECLARE w TEXT DEFAULT CONCAT(' WHERE Area IN (SELECT Area FROM User_areas WHERE User_name = ', QUOTE(u), ')');
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vUser_areas_', n, '` AS SELECT * FROM Areas', w));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vTypMon_', n, '` AS SELECT * FROM TypMon', w));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vTypTube_', n, '` AS SELECT * FROM TypTube', w));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vTypMouth_', n, '` AS SELECT * FROM TypMouth', w));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vTypStope_', n, '` AS SELECT * FROM TypStope', w));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vMyDetails_', n, '` AS SELECT * FROM Users WHERE User_name = ', QUOTE(u)));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vSampleValue_', n, '` AS SELECT s.SID, s.OID, s.Short_name AS Object, ',
    's.myDate, s.myType, s.Area, s.Staff, s.Method, s.Lab, s.LabNum, s.Material, s.myComment, s.Depth, s.ValueType, ',
    's.Geology, s.EditedDate, v.Parameter, v.Operator, v.ValPar FROM SampleTab s JOIN ValueTab v ON v.SID = s.SID',
    REPLACE(w, 'WHERE Area', 'WHERE s.Area')));
  CALL run_sql(CONCAT('CREATE OR REPLACE VIEW `vSampleGeolDok_', n, '` AS SELECT s.SID, s.OID, s.Short_name AS Object, ',
    's.myDate, s.myType, s.Area, s.Staff, s.Method, s.Material, s.Geology, s.Old AS OldSample, s.Edited AS EditedSample, ',
    's.EditedDate, g.GDID, g.Entity, g.Param_name, g.Value, g.Unit, g.Old AS OldGeolDok, g.Edited AS EditedGeolDok ',
    'FROM SampleTab s JOIN GeolDokTab g ON g.SID = s.SID', REPLACE(w, 'WHERE Area', 'WHERE s.Area')));
  CALL run_sql(CONCAT('CREATE TABLE IF NOT EXISTS `AxesNum_', n, '` (PID INT, Param_name VARCHAR(100), Axis INT)'));
END//

-- The views and the axis table of a program user that fEditUser deletes
CREATE PROCEDURE drop_user_views(IN u VARCHAR(80))
BEGIN
  DECLARE n VARCHAR(170) DEFAULT REPLACE(u, '`', '``');
  CALL run_sql(CONCAT('DROP VIEW IF EXISTS `vUser_areas_', n, '`, `vTypMon_', n, '`, `vTypTube_', n, '`, `vTypMouth_', n,
    '`, `vTypStope_', n, '`, `vMyDetails_', n, '`, `vSampleValue_', n, '`, `vSampleGeolDok_', n, '`'));
  CALL run_sql(CONCAT('DROP TABLE IF EXISTS `AxesNum_', n, '`'));
END//

-- fGeneralSelect: the samples of an area (with the extra condition p_where, e.g. " AND Depth > 5")
-- in the session table tmp_result
CREATE PROCEDURE prepare_general_select(IN p_area VARCHAR(100), IN p_where TEXT)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS tmp_result;
  CALL run_sql(CONCAT('CREATE TEMPORARY TABLE tmp_result AS SELECT DISTINCT OID, Short_name AS Object, myType, ',
    'Depth, Geology, ValueType FROM SampleTab WHERE Area = ', QUOTE(p_area), p_where, ' ORDER BY OID, Depth'));
END//
DELIMITER ;
