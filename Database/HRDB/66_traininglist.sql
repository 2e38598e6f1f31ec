-- Training list (066): Vikram's (1006) nominations: an invitation, an attended training, a locked one.
INSERT INTO TrainingTrans (TR_ID, Emp_code, TT_INVDATE, TT_WILLING, TT_ATTENDED, TT_Feedback, islocked) VALUES
    (2, 1006, DATEADD(day, -2, CONVERT(date, GETDATE())), NULL, NULL, NULL, 0),
    (3, 1006, DATEADD(day, -35, CONVERT(date, GETDATE())), 'Y', 'Y', NULL, 0),
    (4, 1006, DATEADD(day, -60, CONVERT(date, GETDATE())), 'Y', NULL, NULL, 1)
GO
