-- Sample.mdb, last: run after Sample.sql and ArboretumDB's upgrade steps, which add the risk assessment
-- columns and their lists (zoning 1 to 3, risk acceptability A to D, inspection types 1 to 3).
-- Same form as Empty.sql: a statement ends with ; at the end of a line, -- starts a comment line.

-- The inspections since 2020 of the public blocks A to C carry a risk assessment made the same day: the
-- zoning follows the block (A high risk, B low public use, C minimal risk), A and B had a formal inspection
-- and C an informal observation, and the risk follows the condition (Good and Fair C, Poor B, Dead A).
UPDATE tblInspections INNER JOIN tblPlants ON tblInspections.in_PlantID = tblPlants.pl_ID
SET tblInspections.in_ZoningID = tblPlants.pl_BlockID, tblInspections.in_InspectionTypeID = IIf(tblPlants.pl_BlockID = 3, 3, 2),
  tblInspections.in_RiskAcceptabilityID = IIf(tblInspections.in_ConditionID = 1, 3, 5 - tblInspections.in_ConditionID),
  tblInspections.in_LastRiskInspection = tblInspections.in_Date,
  tblInspections.in_RiskInspectedBy = IIf(tblPlants.pl_BlockID = 3, 'R. Patel', 'J. Ellis')
WHERE tblPlants.pl_BlockID <= 3 AND tblInspections.in_Date > #31-Dec-2019#;
