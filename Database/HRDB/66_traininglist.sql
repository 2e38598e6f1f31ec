-- Training list (066): Vikram's (1006) nominations: an invitation, an attended training, a locked one.
INSERT INTO TrainingTrans (TR_ID, Emp_code, TT_INVDATE, TT_WILLING, TT_ATTENDED, TT_Feedback, islocked) VALUES
    (2, 1006, DATEADD(day, -2, CONVERT(date, GETDATE())), NULL, NULL, NULL, 0),
    (3, 1006, DATEADD(day, -35, CONVERT(date, GETDATE())), 'Y', 'Y', NULL, 0),
    (4, 1006, DATEADD(day, -60, CONVERT(date, GETDATE())), 'Y', NULL, NULL, 1)
GO
-- Training questionnaires (QList, type 66; surveys are type 3000): a training's pre-training sheet (PreQsheetId) and feedback sheet (QsheetId);
-- the answers are kept per training (EmpSurveyAnswer.TransId, the TR_ID; 0 for surveys).
ALTER TABLE TrainingMast ADD PreQsheetId int NULL
GO
ALTER TABLE TrainingMast ADD QsheetId int NULL
GO
ALTER TABLE EmpSurveyAnswer ADD TransId int NOT NULL DEFAULT 0
GO
INSERT INTO QuestionSheet VALUES (6601, 66, 'Before Coaching Basics', 'What you expect of the training.', 1)
INSERT INTO QuestionSheet VALUES (6602, 66, 'Fire Safety feedback', 'How the training went.', 1)
INSERT INTO QuestionSheetDef VALUES (66011, 6601, 'Have you coached anyone before?', 1)
INSERT INTO QuestionSheetDef VALUES (66021, 6602, 'How useful was the training?', 1)
INSERT INTO QuestionSheetDef VALUES (66022, 6602, 'Would you recommend it to a colleague?', 2)
INSERT INTO AnswerMast VALUES (660111, 66011, 'Yes', 1, 0, ''), (660112, 66011, 'No', 2, 0, '')
INSERT INTO AnswerMast VALUES (660211, 66021, 'Very useful', 1, 0, ''), (660212, 66021, 'Somewhat useful', 2, 0, ''), (660213, 66021, 'Not useful', 3, 0, '')
INSERT INTO AnswerMast VALUES (660221, 66022, 'Yes', 1, 0, ''), (660222, 66022, 'No', 2, 0, '')
UPDATE TrainingMast SET PreQsheetId = 6601 WHERE TR_ID = 2
UPDATE TrainingMast SET QsheetId = 6602 WHERE TR_ID = 3
GO
