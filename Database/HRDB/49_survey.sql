CREATE TABLE QuestionSheet (Qsheet_id int PRIMARY KEY, QsheetType int, Qtitle nvarchar(200), Qdesc nvarchar(1000), IsActive bit)
GO
CREATE TABLE QuestionSheetDef (Que_id int PRIMARY KEY, Qsheet_id int, Question nvarchar(1000), QueOrderNo int)
GO
CREATE TABLE AnswerMast (Ans_id int PRIMARY KEY, Que_id int, PossibleAns nvarchar(500), AnsOrderNo int, IsAnswer int, Others nvarchar(500))
GO
CREATE TABLE EmpSurveyAnswer (Emp_code int, Qsheet_id int, Que_id int, Ans_id int, OtherValue nvarchar(1000), AnsDate datetime)
GO
CREATE TABLE ModuleRestriction (RestrictModuleId int, SubModId int, emp_code int)
GO
INSERT INTO QuestionSheet VALUES (1, 3000, 'Workplace Survey', 'Tell us how you find your workplace.', 1)
INSERT INTO QuestionSheet VALUES (2, 3000, 'Canteen Survey', 'Tell us about the canteen.', 1)
INSERT INTO QuestionSheetDef VALUES (11, 1, 'How satisfied are you with your work?', 1)
INSERT INTO QuestionSheetDef VALUES (12, 1, 'How do you rate team communication?', 2)
INSERT INTO QuestionSheetDef VALUES (21, 2, 'How is the food?', 1)
INSERT INTO AnswerMast VALUES (111, 11, 'Satisfied', 1, 0, '')
INSERT INTO AnswerMast VALUES (112, 11, 'Not satisfied', 2, 0, '')
INSERT INTO AnswerMast VALUES (121, 12, 'Good', 1, 0, '')
INSERT INTO AnswerMast VALUES (122, 12, 'Poor', 2, 0, '')
INSERT INTO AnswerMast VALUES (211, 21, 'Good', 1, 0, '')
INSERT INTO ModuleRestriction VALUES (2, 2, 1004)
GO
