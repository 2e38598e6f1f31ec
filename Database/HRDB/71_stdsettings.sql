-- Mail (SMTP) and SMS gateway settings of the HR database, copied into web.config from Std. Settings.
CREATE TABLE SMTPConfig (
    Host nvarchar(100) NULL,
    Port nvarchar(10) NULL,
    UserName nvarchar(100) NULL,
    Password nvarchar(100) NULL,
    EnableSSL nvarchar(5) NULL,
    EnableTLS12 nvarchar(5) NULL
)
GO
CREATE TABLE SMSConfig (
    SMSUrl nvarchar(255) NULL,
    SenderIdPar nvarchar(50) NULL,
    SenderIdVal nvarchar(50) NULL,
    UserIdPar nvarchar(50) NULL,
    UserIdVal nvarchar(50) NULL,
    PassPar nvarchar(50) NULL,
    PassVal nvarchar(50) NULL,
    MobPar nvarchar(50) NULL,
    MsgPar nvarchar(50) NULL,
    MobNoPrePar nvarchar(10) NULL,
    EnableTLS12 nvarchar(5) NULL
)
GO
INSERT INTO SMTPConfig (Host, Port, UserName, Password, EnableSSL, EnableTLS12) VALUES ('127.0.0.1', '25', 'hr@acme.example', 'mailpass', '0', 'N')
GO
INSERT INTO SMSConfig (SMSUrl, SenderIdPar, SenderIdVal, UserIdPar, UserIdVal, PassPar, PassVal, MobPar, MsgPar, MobNoPrePar, EnableTLS12)
VALUES ('http://127.0.0.1:@SMS_PORT@/sms', 'sender', 'ACMEHR', 'user', 'acme', 'password', 'smspass', 'mobile', 'message', '91', 'N')
GO
