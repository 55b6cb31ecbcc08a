-- Empty.mdb: the oldest layout the upgrade chain accepts (se_DBVersion 4.1.0.0).
-- One Jet SQL statement at a time; a statement ends with ; at the end of a line.
-- Lines starting with -- are comments. DatabaseBuilder runs this file through the Jet stand-in.

-- Tables

CREATE TABLE tblSettings (se_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, se_GUID TEXT(50), se_DBVersion TEXT(50),
  se_RegisteredUser TEXT(255), se_RegisteredKey TEXT(255), se_ReportTagLine TEXT(255), se_GpsForPTMapper YESNO,
  se_HeightDecimalPlaces INTEGER, se_CrownDecimalPlaces INTEGER, se_GirthDecimalPlaces INTEGER,
  se_DiameterDecimalPlaces INTEGER, se_MapFile TEXT(255));

-- Step 4.4.0.4 drops the PrimaryKey and AgeClassID/ConditionID indexes and the two relationships by name.
CREATE TABLE tblAgeClass (ac_id INTEGER NOT NULL, ac_Name TEXT(16), ac_DisplayOrder INTEGER,
  CONSTRAINT PrimaryKey PRIMARY KEY (ac_id));
CREATE INDEX AgeClassID ON tblAgeClass (ac_id);
CREATE TABLE tblCondition (co_id INTEGER NOT NULL, co_Name TEXT(16), co_DisplayOrder INTEGER,
  CONSTRAINT PrimaryKey PRIMARY KEY (co_id));
CREATE INDEX ConditionID ON tblCondition (co_id);

CREATE TABLE tblTimeframe (tf_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, tf_Description TEXT(16), tf_DisplayOrder INTEGER);
CREATE TABLE tblPlantStatus (ps_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, ps_Description TEXT(16), ps_AllowInspections YESNO);
CREATE TABLE tblFamily (fa_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, fa_Name TEXT(50), fa_Classification TEXT(50));
CREATE TABLE tblGenera (ge_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, ge_GenusName TEXT(50), ge_FamilyID INTEGER);
CREATE TABLE tblBlocks (bl_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, bl_Code TEXT(16), bl_Name TEXT(255));
CREATE TABLE tblCollections (cl_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, cl_Name TEXT(100), cl_Description TEXT(255));
CREATE TABLE tblCommonNames (cn_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, cm_GenusID INTEGER, cn_Species TEXT(50), cn_CommonName TEXT(100));
CREATE TABLE tblRequiredWork (rw_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, rw_Code TEXT(2), rw_Description TEXT(50));
CREATE TABLE tblPlantCollections (pc_PlantID INTEGER, pc_CollectionID INTEGER);
CREATE TABLE tblInspectionRequiredWork (iw_InspectionID INTEGER, iw_RequiredWorkID INTEGER);

CREATE TABLE tblPlants (pl_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, pl_BlockID INTEGER, pl_PlantCode INTEGER,
  pl_PlantSubCode TEXT(5), pl_Species TEXT(50), pl_SubSpecies TEXT(50), pl_Cultivar TEXT(50), pl_CountryOfOrigin TEXT(50),
  pl_GPS TEXT(50), pl_GenusID INTEGER, pl_StockPlants TEXT(50), pl_Propagation TEXT(50), pl_AccessionRef TEXT(50),
  pl_Description TEXT(250), pl_Authority TEXT(50), pl_SourceRef TEXT(50), pl_BGIAccessionNumber TEXT(50), pl_Notes MEMO,
  pl_CommonName TEXT(100), pl_PlantStatusID INTEGER, pl_Picture TEXT(255));

CREATE TABLE tblInspections (in_ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, in_PlantID INTEGER, in_Date DATETIME,
  in_Dead YESNO, in_Label YESNO, in_AgeClassID INTEGER, in_ConditionID INTEGER, in_Height CURRENCY, in_Girth CURRENCY,
  in_Diameter CURRENCY, in_CrownSpreadNorth CURRENCY, in_CrownSpreadEast CURRENCY, in_CrownSpreadWest CURRENCY,
  in_CrownSpreadSouth CURRENCY, in_Notes MEMO, in_LifeExpectancy INTEGER, in_MultiStemmed YESNO, in_TimeframeID INTEGER,
  in_Category TEXT(2), in_HeightOfCrownClearance CURRENCY, in_HasRequiredWork YESNO,
  CONSTRAINT tblAgeClasstblInspections FOREIGN KEY (in_AgeClassID) REFERENCES tblAgeClass (ac_id),
  CONSTRAINT tblConditiontblInspections FOREIGN KEY (in_ConditionID) REFERENCES tblCondition (co_id));

-- Saved queries. Later steps drop every one of these by name before re-creating or dropping it for good.

CREATE PROCEDURE qryGenera AS
SELECT tblGenera.ge_ID, tblGenera.ge_GenusName, tblGenera.ge_FamilyID, tblFamily.fa_Name, tblFamily.fa_Classification
FROM tblFamily INNER JOIN tblGenera ON tblFamily.fa_ID = tblGenera.ge_FamilyID;

CREATE PROCEDURE qryLatestInspectionDateForPlant AS
SELECT in_PlantID, Max(in_Date) AS LatestInspectionDate FROM tblInspections GROUP BY in_PlantID;

CREATE PROCEDURE qryInspectionsForPlantList AS
SELECT tblInspections.in_PlantID, tblInspections.in_Date, IIf([tblInspections].[in_Dead],"Dead","") AS dead,
IIf([tblInspections].[in_Label],"Labelled","") AS label, tblAgeClass.ac_Name, tblCondition.co_Name,
tblInspections.in_LifeExpectancy, tblInspections.in_AgeClassID, tblInspections.in_ConditionID,
tblTimeframe.tf_Description, tblInspections.in_Height, tblInspections.in_Girth, tblInspections.in_HasRequiredWork,
IIf([tblInspections].[in_HasRequiredWork],"Yes","") AS RW, tblInspections.in_Category, tblInspections.in_Diameter,
IIf([tblInspections].[in_MultiStemmed],"M/S","") AS MultiStemmed, tblInspections.in_HeightOfCrownClearance,
tblInspections.in_CrownSpreadNorth, tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadSouth,
tblInspections.in_CrownSpreadWest, tblInspections.in_Notes, tblInspections.in_ID, tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder,
tblTimeframe.tf_DisplayOrder
FROM tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN
(qryLatestInspectionDateForPlant INNER JOIN tblInspections ON
(qryLatestInspectionDateForPlant.in_PlantID = tblInspections.in_PlantID) AND
(qryLatestInspectionDateForPlant.LatestInspectionDate = tblInspections.in_Date))
ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON
tblCondition.co_ID = tblInspections.in_ConditionID;

CREATE PROCEDURE qryPlantList AS
SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, 0 AS pc_CollectionID,
Trim(qryGenera.ge_GenusName+" "+tblPlants.pl_Species+" "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="",""," '"+tblPlants.pl_Cultivar+"'")) AS BotanicalName,
IIf(tblPlants.pl_PlantSubCode="",tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000"),tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+"/"+tblPlants.pl_PlantSubCode) AS Plant_Ref,
IIf(tblPlants.pl_PlantSubCode="",tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000"),tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+"/"+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted,
tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification
FROM tblBlocks INNER JOIN ((tblPlantStatus RIGHT JOIN (tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID;

CREATE PROCEDURE qryPlantListWithCollections AS
SELECT tblBlocks.bl_Code, tblBlocks.bl_Name, tblPlants.*, qryInspectionsForPlantList.*, tblPlantCollections.pc_CollectionID,
Trim(qryGenera.ge_GenusName+" "+tblPlants.pl_Species+" "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="",""," '"+tblPlants.pl_Cultivar+"'")) AS BotanicalName,
Trim(tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+" "+tblPlants.pl_PlantSubCode) AS Plant_Ref,
IIf(tblPlants.pl_PlantSubCode="",tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000"),tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+"/"+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted,
tblPlantStatus.ps_Description, qryGenera.ge_GenusName, qryGenera.fa_Name, qryGenera.ge_FamilyID, qryGenera.fa_Classification
FROM tblBlocks INNER JOIN (tblPlantStatus RIGHT JOIN (((tblPlants LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID) INNER JOIN tblPlantCollections ON tblPlants.pl_ID = tblPlantCollections.pc_PlantID) LEFT JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID;

CREATE PROCEDURE qryInspectionList AS
SELECT tblInspections.in_ID, tblInspections.in_PlantID, tblBlocks.bl_Code, tblBlocks.bl_Name, tblFamily.fa_Name, tblGenera.ge_GenusName,
tblPlants.pl_Species, tblPlants.pl_SubSpecies, tblPlants.pl_Cultivar, tblPlants.pl_CommonName, tblInspections.in_Date,
IIf([tblInspections].[in_Dead],"Dead","") AS dead, IIf([tblInspections].[in_Label],"Labelled","") AS label,
tblAgeClass.ac_Name, tblCondition.co_Name, tblInspections.in_LifeExpectancy, tblInspections.in_Height, tblInspections.in_Girth,
tblInspections.in_Diameter, IIf([tblInspections].[in_MultiStemmed],"M/S","") AS MultiStemmed, tblInspections.in_CrownSpreadNorth,
tblInspections.in_CrownSpreadEast, tblInspections.in_CrownSpreadWest, tblInspections.in_CrownSpreadSouth, tblTimeframe.tf_Description,
Trim(tblGenera.ge_GenusName+" "+tblPlants.pl_Species+" "+tblPlants.pl_Subspecies+IIf(tblPlants.pl_Cultivar="",""," '"+tblPlants.pl_Cultivar+"'")) AS BotanicalName,
IIf(tblPlants.pl_PlantSubCode="",tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000"),tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+"/"+tblPlants.pl_PlantSubCode) AS Plant_Ref,
IIf(tblPlants.pl_PlantSubCode="",tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000"),tblBlocks.bl_Code+" - "+Format(tblPlants.pl_PlantCode,"00000")+"/"+tblPlants.pl_PlantSubCode) AS Plant_Ref_Sorted,
tblPlants.pl_BlockID, tblPlants.pl_GenusID, tblGenera.ge_FamilyID, tblInspections.in_AgeClassID, tblInspections.in_ConditionID, tblPlants.pl_PlantCode, tblPlants.pl_PlantSubCode, tblInspections.in_TimeframeID, 0 AS pc_CollectionID, tblInspections.in_HasRequiredWork,
IIf([tblInspections].[in_HasRequiredWork],"Yes","") AS RW, tblInspections.in_HeightOfCrownClearance, tblInspections.in_Category, tblPlants.pl_GPS, tblCondition.co_DisplayOrder, tblAgeClass.ac_DisplayOrder, tblTimeframe.tf_DisplayOrder
FROM tblFamily RIGHT JOIN (tblBlocks INNER JOIN (tblCondition RIGHT JOIN (tblAgeClass RIGHT JOIN (tblTimeframe RIGHT JOIN ((tblGenera RIGHT JOIN tblPlants ON tblGenera.ge_ID = tblPlants.pl_GenusID) INNER JOIN tblInspections ON tblPlants.pl_ID = tblInspections.in_PlantID) ON tblTimeframe.tf_ID = tblInspections.in_TimeframeID) ON tblAgeClass.ac_ID = tblInspections.in_AgeClassID) ON tblCondition.co_ID = tblInspections.in_ConditionID) ON tblBlocks.bl_ID = tblPlants.pl_BlockID) ON tblFamily.fa_ID = tblGenera.ge_FamilyID;

CREATE PROCEDURE qryInspectionListWithCollections AS
SELECT tblPlantCollections.pc_CollectionID, qryInspectionList.in_ID, qryInspectionList.in_PlantID, qryInspectionList.bl_Code, qryInspectionList.bl_Name,
qryInspectionList.fa_Name, qryInspectionList.ge_GenusName, qryInspectionList.pl_Species, qryInspectionList.pl_SubSpecies,
qryInspectionList.pl_Cultivar, qryInspectionList.pl_CommonName, qryInspectionList.in_Date, qryInspectionList.dead,
qryInspectionList.label, qryInspectionList.ac_Name, qryInspectionList.co_Name, qryInspectionList.in_LifeExpectancy,
qryInspectionList.in_Height, qryInspectionList.in_Girth, qryInspectionList.in_Diameter, qryInspectionList.MultiStemmed,
qryInspectionList.in_CrownSpreadNorth, qryInspectionList.in_CrownSpreadEast, qryInspectionList.in_CrownSpreadWest,
qryInspectionList.in_CrownSpreadSouth, qryInspectionList.tf_Description, qryInspectionList.BotanicalName,
qryInspectionList.Plant_Ref, qryInspectionList.Plant_Ref_Sorted, qryInspectionList.pl_BlockID, qryInspectionList.pl_GenusID,
qryInspectionList.ge_FamilyID, qryInspectionList.in_AgeClassID, qryInspectionList.in_ConditionID, qryInspectionList.pl_PlantCode,
qryInspectionList.pl_PlantSubCode, qryInspectionList.in_TimeframeID, qryInspectionList.in_HasRequiredWork, qryInspectionList.RW,
qryInspectionList.in_HeightOfCrownClearance, qryInspectionList.in_Category, qryInspectionList.pl_GPS, qryInspectionList.co_DisplayOrder,
qryInspectionList.ac_DisplayOrder, qryInspectionList.tf_DisplayOrder
FROM qryInspectionList INNER JOIN tblPlantCollections ON qryInspectionList.in_PlantID = tblPlantCollections.pc_PlantID
ORDER BY qryInspectionList.Plant_Ref_Sorted;

CREATE PROCEDURE qryInspectionListLatestOnly AS
SELECT qryInspectionList.*
FROM qryInspectionList INNER JOIN qryLatestInspectionDateForPlant
ON (qryInspectionList.in_PlantID = qryLatestInspectionDateForPlant.in_PlantID) AND (qryInspectionList.in_Date = qryLatestInspectionDateForPlant.LatestInspectionDate);

CREATE PROCEDURE qryInspectionListWithCollectionsLatestOnly AS
SELECT qryInspectionListWithCollections.*
FROM qryInspectionListWithCollections INNER JOIN qryLatestInspectionDateForPlant
ON (qryInspectionListWithCollections.in_PlantID = qryLatestInspectionDateForPlant.in_PlantID) AND (qryInspectionListWithCollections.in_Date = qryLatestInspectionDateForPlant.LatestInspectionDate);

CREATE PROCEDURE qryBlockSummary AS
SELECT COUNT(*) AS PlantCount, tblBlocks.bl_ID, tblBlocks.bl_Code, tblBlocks.bl_Name
FROM tblBlocks INNER JOIN tblPlants ON tblBlocks.bl_ID = tblPlants.pl_BlockID
GROUP BY tblBlocks.bl_ID, tblBlocks.bl_Code, tblBlocks.bl_Name ORDER BY tblBlocks.bl_Code;

CREATE PROCEDURE qryCollectionSummary AS
SELECT tblCollections.cl_Name, Count(tblPlantCollections.pc_PlantID) AS cnt FROM tblCollections LEFT JOIN
tblPlantCollections ON tblCollections.cl_ID = tblPlantCollections.pc_CollectionID GROUP BY tblCollections.cl_Name ORDER BY tblCollections.cl_Name;

CREATE PROCEDURE qryCommonNames AS
SELECT tblCommonNames.cn_CommonName, tblGenera.ge_GenusName, tblCommonNames.cn_Species,
tblGenera.ge_ID, tblGenera.ge_FamilyID, tblCommonNames.cn_ID, tblFamily.fa_Name
FROM tblFamily INNER JOIN (tblCommonNames INNER JOIN tblGenera ON tblCommonNames.cm_GenusID = tblGenera.ge_ID)
ON tblFamily.fa_ID = tblGenera.ge_FamilyID ORDER BY tblCommonNames.cn_CommonName;

CREATE PROCEDURE qryMaxPlantCode AS
SELECT max(pl_PlantCode) AS maxPlantCode FROM tblPlants WHERE pl_BlockID = BLOCKID;

CREATE PROCEDURE qrySpecies AS
SELECT DISTINCT pl_Species FROM tblPlants ORDER BY pl_Species;

CREATE PROCEDURE qrySpeciesSummary AS
SELECT qryGenera.ge_GenusName + " " + tblPlants.pl_Species AS Name, Count(tblPlants.pl_ID) AS CountOfpl_ID FROM
(tblPlants INNER JOIN qryGenera ON tblPlants.pl_GenusID = qryGenera.ge_ID) LEFT JOIN qryInspectionsForPlantList ON tblPlants.pl_ID = qryInspectionsForPlantList.in_PlantID
WHERE (((qryInspectionsForPlantList.dead)="")) GROUP BY qryGenera.ge_GenusName, tblPlants.pl_Species ORDER BY qryGenera.ge_GenusName, tblPlants.pl_Species;

CREATE PROCEDURE qryStatusSummary AS
SELECT tblPlantStatus.ps_Description, Count(tblPlants.pl_ID) AS PlantCount FROM tblPlantStatus LEFT JOIN
tblPlants ON tblPlantStatus.ps_ID = tblPlants.pl_PlantStatusID GROUP BY tblPlantStatus.ps_Description ORDER BY tblPlantStatus.ps_Description;

-- General lookup lists: families and genera, plant statuses, age classes, conditions, timeframes and
-- required work.

INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Sapindaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Betulaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Fagaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Pinaceae', 'Gymnosperms (Conifers)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Cupressaceae', 'Gymnosperms (Conifers)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Rosaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Magnoliaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Oleaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Malvaceae', 'Angiosperms (Broadleaved)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Taxaceae', 'Gymnosperms (Conifers)');
INSERT INTO tblFamily (fa_Name, fa_Classification) VALUES ('Ginkgoaceae', 'Gymnosperms (Conifers)');

INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Acer', 1);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Aesculus', 1);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Betula', 2);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Alnus', 2);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Carpinus', 2);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Quercus', 3);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Fagus', 3);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Castanea', 3);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Pinus', 4);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Picea', 4);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Abies', 4);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Larix', 4);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Cedrus', 4);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Sequoiadendron', 5);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Metasequoia', 5);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Sorbus', 6);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Prunus', 6);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Malus', 6);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Magnolia', 7);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Liriodendron', 7);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Fraxinus', 8);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Tilia', 9);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Taxus', 10);
INSERT INTO tblGenera (ge_GenusName, ge_FamilyID) VALUES ('Ginkgo', 11);

INSERT INTO tblPlantStatus (ps_Description, ps_AllowInspections) VALUES ('Growing', True);
INSERT INTO tblPlantStatus (ps_Description, ps_AllowInspections) VALUES ('In Nursery', True);
INSERT INTO tblPlantStatus (ps_Description, ps_AllowInspections) VALUES ('Removed', False);
INSERT INTO tblPlantStatus (ps_Description, ps_AllowInspections) VALUES ('Dead', False);

-- ac_id and co_id are plain keys at this version; step 4.4.0.4 renumbers them 1..n in this order.
-- Their ids here are 10, 20, ..., so the renumbering and the inspections' remapping show.
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (10, 'Young', 1);
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (20, 'Semi-mature', 2);
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (30, 'Early mature', 3);
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (40, 'Mature', 4);
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (50, 'Over-mature', 5);
INSERT INTO tblAgeClass (ac_id, ac_Name, ac_DisplayOrder) VALUES (60, 'Veteran', 6);

INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (10, 'Good', 1);
INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (20, 'Fair', 2);
INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (30, 'Poor', 3);
INSERT INTO tblCondition (co_id, co_Name, co_DisplayOrder) VALUES (40, 'Dead', 4);

INSERT INTO tblTimeframe (tf_Description, tf_DisplayOrder) VALUES ('Immediate', 1);
INSERT INTO tblTimeframe (tf_Description, tf_DisplayOrder) VALUES ('Within 3 months', 2);
INSERT INTO tblTimeframe (tf_Description, tf_DisplayOrder) VALUES ('Within 1 year', 3);
INSERT INTO tblTimeframe (tf_Description, tf_DisplayOrder) VALUES ('Next inspection', 4);

INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('CL', 'Crown lift');
INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('CR', 'Crown reduction');
INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('CT', 'Crown thin');
INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('DW', 'Remove deadwood');
INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('FL', 'Fell and remove stump');
INSERT INTO tblRequiredWork (rw_Code, rw_Description) VALUES ('ST', 'Check stake and tie');

-- The settings row: the GUID CheckDB looks for, version 4.1.0.0, no registration.

INSERT INTO tblSettings (se_GUID, se_DBVersion, se_RegisteredUser, se_RegisteredKey, se_ReportTagLine, se_GpsForPTMapper,
  se_HeightDecimalPlaces, se_CrownDecimalPlaces, se_GirthDecimalPlaces, se_DiameterDecimalPlaces, se_MapFile)
VALUES ('d9917974-807f-433b-8255-989355e7c824', '4.1.0.0', '', '', '', False, 2, 2, 2, 2, '');
