-- Sample.mdb: run after Empty.sql (which holds the general lookup lists). 8 blocks, 3 collections and 2093
-- plants (CheckDB's sample range is 2000 to 2500), most of them inspected (1519 inspections), those of blocks
-- A to F with an OS grid reference. The plants and inspections are made by SQL from small helper tables that
-- are dropped at the end. SampleRisk.sql adds the risk assessments once the upgrade steps have made their columns.
-- Same form as Empty.sql: a statement ends with ; at the end of a line, -- starts a comment line.

-- Blocks and collections

INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('A', 'Entrance Lawn');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('B', 'Long Border');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('C', 'Conifer Walk');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('D', 'Oak Glade');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('E', 'Maple Dell');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('F', 'Lakeside');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('G', 'Birch Grove');
INSERT INTO tblBlocks (bl_Code, bl_Name) VALUES ('H', 'Nursery Field');

INSERT INTO tblCollections (cl_Name, cl_Description) VALUES ('Autumn Colour', 'Trees grown for their autumn leaves');
INSERT INTO tblCollections (cl_Name, cl_Description) VALUES ('Spring Blossom', 'Flowering trees');
INSERT INTO tblCollections (cl_Name, cl_Description) VALUES ('Conifers', 'The conifer collection');

-- Helper tables

CREATE TABLE tblDigits (dg_Digit INTEGER);
INSERT INTO tblDigits (dg_Digit) VALUES (0);
INSERT INTO tblDigits (dg_Digit) VALUES (1);
INSERT INTO tblDigits (dg_Digit) VALUES (2);
INSERT INTO tblDigits (dg_Digit) VALUES (3);
INSERT INTO tblDigits (dg_Digit) VALUES (4);
INSERT INTO tblDigits (dg_Digit) VALUES (5);
INSERT INTO tblDigits (dg_Digit) VALUES (6);
INSERT INTO tblDigits (dg_Digit) VALUES (7);
INSERT INTO tblDigits (dg_Digit) VALUES (8);
INSERT INTO tblDigits (dg_Digit) VALUES (9);

-- One row per species: it is planted in blocks sp_FirstBlock to sp_LastBlock, sp_Copies plants in each.
-- Until the plants are renumbered below, a plant's code is 10 * sp_Key - its copy number (0 to 9), which is
-- unique in its block. (No numeric + here: the Jet stand-in reads every + as text concatenation.)
CREATE TABLE tblSampleSpecies (sp_Key INTEGER, sp_GenusID INTEGER, sp_Species TEXT(50), sp_SubSpecies TEXT(50),
  sp_Cultivar TEXT(50), sp_CommonName TEXT(100), sp_Origin TEXT(50), sp_Authority TEXT(50),
  sp_FirstBlock INTEGER, sp_LastBlock INTEGER, sp_Copies INTEGER, sp_CollectionID INTEGER, sp_Height CURRENCY, sp_Girth CURRENCY);
INSERT INTO tblSampleSpecies VALUES (0, 1, 'palmatum', '', '', 'Japanese Maple', 'Japan', 'Thunb.', 1, 5, 10, 1, 4, 45);
INSERT INTO tblSampleSpecies VALUES (1, 1, 'campestre', '', '', 'Field Maple', 'United Kingdom', 'L.', 2, 6, 10, 1, 9, 110);
INSERT INTO tblSampleSpecies VALUES (2, 1, 'pseudoplatanus', '', '', 'Sycamore', 'Europe', 'L.', 4, 8, 9, 0, 18, 210);
INSERT INTO tblSampleSpecies VALUES (3, 1, 'rubrum', '', '', 'Red Maple', 'North America', 'L.', 1, 5, 10, 1, 14, 130);
INSERT INTO tblSampleSpecies VALUES (4, 2, 'hippocastanum', '', '', 'Horse Chestnut', 'Balkans', 'L.', 1, 4, 9, 0, 20, 250);
INSERT INTO tblSampleSpecies VALUES (5, 3, 'pendula', '', '', 'Silver Birch', 'Europe', 'Roth', 3, 8, 10, 0, 16, 120);
INSERT INTO tblSampleSpecies VALUES (6, 3, 'utilis', 'var. jacquemontii', '', 'Himalayan Birch', 'Himalaya', 'D.Don', 5, 8, 10, 1, 12, 90);
INSERT INTO tblSampleSpecies VALUES (7, 4, 'glutinosa', '', '', 'Common Alder', 'Europe', '(L.) Gaertn.', 4, 8, 10, 0, 15, 140);
INSERT INTO tblSampleSpecies VALUES (8, 5, 'betulus', '', '', 'Hornbeam', 'Europe', 'L.', 1, 4, 10, 0, 15, 160);
INSERT INTO tblSampleSpecies VALUES (9, 6, 'robur', '', '', 'English Oak', 'United Kingdom', 'L.', 1, 8, 10, 0, 22, 320);
INSERT INTO tblSampleSpecies VALUES (10, 6, 'rubra', '', '', 'Red Oak', 'North America', 'L.', 2, 6, 10, 1, 20, 240);
INSERT INTO tblSampleSpecies VALUES (11, 6, 'ilex', '', '', 'Holm Oak', 'Mediterranean', 'L.', 3, 7, 9, 0, 15, 200);
INSERT INTO tblSampleSpecies VALUES (12, 7, 'sylvatica', '', '', 'Common Beech', 'Europe', 'L.', 1, 8, 10, 0, 24, 300);
INSERT INTO tblSampleSpecies VALUES (13, 8, 'sativa', '', '', 'Sweet Chestnut', 'Southern Europe', 'Mill.', 2, 5, 9, 0, 21, 350);
INSERT INTO tblSampleSpecies VALUES (14, 9, 'sylvestris', '', '', 'Scots Pine', 'United Kingdom', 'L.', 1, 8, 10, 3, 20, 190);
INSERT INTO tblSampleSpecies VALUES (15, 9, 'nigra', '', '', 'Black Pine', 'Europe', 'J.F.Arnold', 2, 6, 10, 3, 22, 210);
INSERT INTO tblSampleSpecies VALUES (16, 10, 'abies', '', '', 'Norway Spruce', 'Europe', '(L.) H.Karst.', 3, 7, 10, 3, 25, 180);
INSERT INTO tblSampleSpecies VALUES (17, 11, 'grandis', '', '', 'Grand Fir', 'North America', '(Douglas ex D.Don) Lindl.', 3, 6, 9, 3, 30, 220);
INSERT INTO tblSampleSpecies VALUES (18, 12, 'decidua', '', '', 'European Larch', 'Alps', 'Mill.', 2, 7, 10, 3, 24, 170);
INSERT INTO tblSampleSpecies VALUES (19, 13, 'libani', '', '', 'Cedar of Lebanon', 'Lebanon', 'A.Rich.', 1, 4, 8, 3, 20, 380);
INSERT INTO tblSampleSpecies VALUES (20, 13, 'deodara', '', '', 'Deodar', 'Himalaya', '(Roxb. ex D.Don) G.Don', 3, 6, 8, 3, 18, 260);
INSERT INTO tblSampleSpecies VALUES (21, 14, 'giganteum', '', '', 'Wellingtonia', 'California', '(Lindl.) J.Buchholz', 3, 5, 8, 3, 35, 520);
INSERT INTO tblSampleSpecies VALUES (22, 15, 'glyptostroboides', '', '', 'Dawn Redwood', 'China', 'Hu & W.C.Cheng', 5, 8, 9, 3, 20, 200);
INSERT INTO tblSampleSpecies VALUES (23, 16, 'aucuparia', '', '', 'Rowan', 'United Kingdom', 'L.', 1, 8, 10, 1, 10, 80);
INSERT INTO tblSampleSpecies VALUES (24, 16, 'aria', '', '', 'Whitebeam', 'United Kingdom', '(L.) Crantz', 2, 7, 10, 0, 12, 110);
INSERT INTO tblSampleSpecies VALUES (25, 17, 'avium', '', '', 'Wild Cherry', 'Europe', '(L.) L.', 1, 8, 10, 2, 15, 130);
INSERT INTO tblSampleSpecies VALUES (26, 17, 'serrulata', '', 'Kanzan', 'Japanese Cherry', 'Japan', 'Lindl.', 1, 6, 10, 2, 8, 90);
INSERT INTO tblSampleSpecies VALUES (27, 18, 'sylvestris', '', '', 'Crab Apple', 'Europe', '(L.) Mill.', 2, 8, 10, 2, 8, 80);
INSERT INTO tblSampleSpecies VALUES (28, 19, 'x soulangeana', '', '', 'Saucer Magnolia', 'Garden origin', 'Soul.-Bod.', 1, 5, 9, 2, 7, 70);
INSERT INTO tblSampleSpecies VALUES (29, 19, 'stellata', '', '', 'Star Magnolia', 'Japan', '(Siebold & Zucc.) Maxim.', 1, 4, 9, 2, 4, 40);
INSERT INTO tblSampleSpecies VALUES (30, 20, 'tulipifera', '', '', 'Tulip Tree', 'North America', 'L.', 2, 6, 9, 1, 25, 280);
INSERT INTO tblSampleSpecies VALUES (31, 21, 'excelsior', '', '', 'Common Ash', 'Europe', 'L.', 3, 8, 10, 0, 22, 250);
INSERT INTO tblSampleSpecies VALUES (32, 22, 'cordata', '', '', 'Small-leaved Lime', 'Europe', 'Mill.', 1, 7, 10, 0, 20, 230);
INSERT INTO tblSampleSpecies VALUES (33, 22, 'platyphyllos', '', '', 'Large-leaved Lime', 'Europe', 'Scop.', 2, 6, 9, 0, 24, 260);
INSERT INTO tblSampleSpecies VALUES (34, 23, 'baccata', '', '', 'Yew', 'United Kingdom', 'L.', 1, 8, 10, 3, 12, 300);
INSERT INTO tblSampleSpecies VALUES (35, 24, 'biloba', '', '', 'Maidenhair Tree', 'China', 'L.', 1, 5, 9, 1, 18, 190);
INSERT INTO tblSampleSpecies VALUES (36, 1, 'griseum', '', '', 'Paperbark Maple', 'China', '(Franch.) Pax', 1, 5, 9, 1, 8, 70);
INSERT INTO tblSampleSpecies VALUES (37, 3, 'nigra', '', '', 'River Birch', 'North America', 'L.', 5, 8, 10, 0, 14, 110);
INSERT INTO tblSampleSpecies VALUES (38, 6, 'cerris', '', '', 'Turkey Oak', 'Southern Europe', 'L.', 3, 8, 10, 0, 25, 290);
INSERT INTO tblSampleSpecies VALUES (39, 7, 'sylvatica', '', 'Purpurea', 'Copper Beech', 'Europe', 'L.', 1, 6, 10, 1, 20, 270);

-- Which plants get inspections: plant copy number si_Copy (0 to 9) within its species and block.
-- Copy 0 was inspected twice, so the latest-inspection queries have something to choose.
CREATE TABLE tblSampleInspections (si_Copy INTEGER, si_Date DATETIME, si_AgeClassID INTEGER, si_ConditionID INTEGER,
  si_TimeframeID INTEGER, si_Category TEXT(2), si_Dead YESNO, si_Label YESNO, si_MultiStemmed YESNO, si_HasRequiredWork YESNO,
  si_RequiredWorkID INTEGER, si_Factor CURRENCY, si_LifeExpectancy INTEGER, si_Notes MEMO);
INSERT INTO tblSampleInspections VALUES (0, '14-May-2019', 30, 10, 4, 'A', False, True, False, False, 0, 0.8, 60, 'Baseline survey.');
INSERT INTO tblSampleInspections VALUES (0, '02-Jun-2023', 40, 20, 3, 'B', False, True, False, True, 4, 1, 40, 'Some deadwood in the crown.');
INSERT INTO tblSampleInspections VALUES (1, '20-Sep-2021', 40, 10, 4, 'A', False, True, False, False, 0, 1, 60, '');
INSERT INTO tblSampleInspections VALUES (2, '11-Apr-2022', 20, 10, 3, 'B', False, False, True, True, 1, 0.6, 80, 'Low branches over the path.');
INSERT INTO tblSampleInspections VALUES (3, '08-Jul-2020', 50, 30, 2, 'C', False, False, False, True, 2, 1.2, 10, 'Crown dieback.');
INSERT INTO tblSampleInspections VALUES (4, '03-Oct-2023', 10, 20, 4, 'R', False, True, False, True, 6, 0.3, 90, 'Stake rubbing the stem.');
INSERT INTO tblSampleInspections VALUES (5, '17-Mar-2022', 60, 40, 1, 'C', True, False, False, True, 5, 1.1, 0, 'Dead, fell.');

-- Plants

INSERT INTO tblPlants (pl_BlockID, pl_PlantCode, pl_PlantSubCode, pl_Species, pl_SubSpecies, pl_Cultivar, pl_CountryOfOrigin,
  pl_GPS, pl_GenusID, pl_StockPlants, pl_Propagation, pl_AccessionRef, pl_Description, pl_Authority, pl_SourceRef,
  pl_BGIAccessionNumber, pl_Notes, pl_CommonName, pl_PlantStatusID, pl_Picture)
SELECT tblBlocks.bl_ID, 10 * tblSampleSpecies.sp_Key - tblDigits.dg_Digit, '', tblSampleSpecies.sp_Species,
  tblSampleSpecies.sp_SubSpecies, tblSampleSpecies.sp_Cultivar, tblSampleSpecies.sp_Origin, '', tblSampleSpecies.sp_GenusID,
  '', '', '', '', tblSampleSpecies.sp_Authority, '', '', '', tblSampleSpecies.sp_CommonName, 1, ''
FROM tblBlocks, tblSampleSpecies, tblDigits
WHERE tblBlocks.bl_ID >= tblSampleSpecies.sp_FirstBlock AND tblBlocks.bl_ID <= tblSampleSpecies.sp_LastBlock
  AND tblDigits.dg_Digit < tblSampleSpecies.sp_Copies
ORDER BY tblBlocks.bl_ID, tblSampleSpecies.sp_Key, tblDigits.dg_Digit;

UPDATE tblPlants SET pl_PlantStatusID = 2 WHERE pl_BlockID = 8;

INSERT INTO tblCommonNames (cm_GenusID, cn_Species, cn_CommonName)
SELECT sp_GenusID, sp_Species, sp_CommonName FROM tblSampleSpecies ORDER BY sp_Key;

INSERT INTO tblPlantCollections (pc_PlantID, pc_CollectionID)
SELECT tblPlants.pl_ID, tblSampleSpecies.sp_CollectionID
FROM tblPlants, tblSampleSpecies
WHERE tblPlants.pl_GenusID = tblSampleSpecies.sp_GenusID AND tblPlants.pl_Species = tblSampleSpecies.sp_Species
  AND tblPlants.pl_Cultivar = tblSampleSpecies.sp_Cultivar AND tblSampleSpecies.sp_CollectionID > 0;

-- Inspections: a plant's copy number is found again from its plant code.

INSERT INTO tblInspections (in_PlantID, in_Date, in_Dead, in_Label, in_AgeClassID, in_ConditionID, in_Height, in_Girth,
  in_Diameter, in_CrownSpreadNorth, in_CrownSpreadEast, in_CrownSpreadWest, in_CrownSpreadSouth, in_Notes, in_LifeExpectancy,
  in_MultiStemmed, in_TimeframeID, in_Category, in_HeightOfCrownClearance, in_HasRequiredWork)
SELECT tblPlants.pl_ID, tblSampleInspections.si_Date, tblSampleInspections.si_Dead, tblSampleInspections.si_Label,
  tblSampleInspections.si_AgeClassID, tblSampleInspections.si_ConditionID,
  tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor, tblSampleSpecies.sp_Girth * tblSampleInspections.si_Factor,
  tblSampleSpecies.sp_Girth * tblSampleInspections.si_Factor * 0.32, tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor * 0.25,
  tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor * 0.25, tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor * 0.2,
  tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor * 0.2, tblSampleInspections.si_Notes, tblSampleInspections.si_LifeExpectancy,
  tblSampleInspections.si_MultiStemmed, tblSampleInspections.si_TimeframeID, tblSampleInspections.si_Category,
  tblSampleSpecies.sp_Height * tblSampleInspections.si_Factor * 0.15, tblSampleInspections.si_HasRequiredWork
FROM tblPlants, tblSampleSpecies, tblDigits, tblSampleInspections
WHERE tblPlants.pl_GenusID = tblSampleSpecies.sp_GenusID AND tblPlants.pl_Species = tblSampleSpecies.sp_Species
  AND tblPlants.pl_Cultivar = tblSampleSpecies.sp_Cultivar
  AND tblPlants.pl_PlantCode = 10 * tblSampleSpecies.sp_Key - tblDigits.dg_Digit
  AND tblSampleInspections.si_Copy = tblDigits.dg_Digit
ORDER BY tblPlants.pl_ID, tblSampleInspections.si_Date;

INSERT INTO tblInspectionRequiredWork (iw_InspectionID, iw_RequiredWorkID)
SELECT tblInspections.in_ID, tblSampleInspections.si_RequiredWorkID
FROM tblInspections, tblPlants, tblSampleSpecies, tblDigits, tblSampleInspections
WHERE tblInspections.in_PlantID = tblPlants.pl_ID AND tblPlants.pl_GenusID = tblSampleSpecies.sp_GenusID
  AND tblPlants.pl_Species = tblSampleSpecies.sp_Species AND tblPlants.pl_Cultivar = tblSampleSpecies.sp_Cultivar
  AND tblPlants.pl_PlantCode = 10 * tblSampleSpecies.sp_Key - tblDigits.dg_Digit
  AND tblSampleInspections.si_Copy = tblDigits.dg_Digit AND tblInspections.in_Date = tblSampleInspections.si_Date
  AND tblSampleInspections.si_RequiredWorkID > 0;

-- A plant whose inspection found it dead gets the Dead status.
UPDATE tblPlants INNER JOIN tblInspections ON tblPlants.pl_ID = tblInspections.in_PlantID
SET tblPlants.pl_PlantStatusID = 4 WHERE tblInspections.in_Dead = True;

-- Plant codes 1, 2, 3 ... in each block, in the order the plants were added.
-- A block's plants have consecutive pl_IDs, so the one before its first is Max(pl_ID) - Count(*).
CREATE TABLE tblSampleBlockStart (sb_BlockID INTEGER, sb_IDBefore INTEGER);
INSERT INTO tblSampleBlockStart (sb_BlockID, sb_IDBefore) SELECT pl_BlockID, Max(pl_ID) - Count(*) FROM tblPlants GROUP BY pl_BlockID;
UPDATE tblPlants INNER JOIN tblSampleBlockStart ON tblPlants.pl_BlockID = tblSampleBlockStart.sb_BlockID
SET tblPlants.pl_PlantCode = tblPlants.pl_ID - tblSampleBlockStart.sb_IDBefore;

-- OS grid references: blocks A to F lie side by side 60 m apart, their plants 2 m apart along each block
-- (within SU 45640 30290 to SU 45940 31000); blocks G and H have none, but for five plants of block G that stand
-- well outside that area (SU 47000 32500 to SU 47400 32500), for GPS Check to find.
UPDATE tblPlants SET pl_GPS = 'SU ' + Format(46000 - 60 * pl_BlockID, '00000') + ' ' + Format(31000 - 2 * pl_PlantCode, '00000')
WHERE pl_BlockID <= 6;
UPDATE tblPlants SET pl_GPS = 'SU ' + Format(47500 - 100 * pl_PlantCode, '00000') + ' 32500' WHERE pl_BlockID = 7 AND pl_PlantCode <= 5;

DROP TABLE tblSampleBlockStart;
DROP TABLE tblSampleInspections;
DROP TABLE tblSampleSpecies;
DROP TABLE tblDigits;
