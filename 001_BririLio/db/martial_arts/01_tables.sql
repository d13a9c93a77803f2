-- martial_arts (online grading list)
CREATE SCHEMA developer
GO
CREATE TABLE [developer].[tblVALVINORGradings] (scjContactGradeID int, scjContactName varchar(100), scjGradeDesc varchar(50), scjGradeDate date NULL)
GO
