-- InfoPathFormsPublisher database: job types and their sub actions (stsadm command lines), the
-- job queue and the audit of every step run. Run with: osql -E -i InfoPathFormsPublisher.sql
-- In command lines %BIN% is the SharePoint BIN folder, %Filename% the job's form template,
-- and %Category% the form group.
CREATE DATABASE InfoPathFormsPublisher
GO
USE InfoPathFormsPublisher
GO
CREATE TABLE [dbo].[JobTypes] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(50) NOT NULL,
    [Server] nvarchar(50) NULL,
    [ServerConcurrency] bit NOT NULL,
    [FarmConcurrency] bit NOT NULL,
    [DeleteDuplicates] bit NOT NULL
)
CREATE TABLE [dbo].[SubActions] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [JobTypeID] int NOT NULL,
    [RunOrder] int NOT NULL,
    [Name] nvarchar(50) NOT NULL,
    [GateKeeper] bit NOT NULL,
    [CommandLine] nvarchar(max) NOT NULL
)
CREATE TABLE [dbo].[Jobs] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [JobTypeID] int NOT NULL,
    [CurrentAction] int NOT NULL,
    [Status] nvarchar(50) NULL,
    [Locked] bit NOT NULL,
    [Source] nvarchar(50) NULL,
    [Filename] nvarchar(max) NULL,
    [Server] nvarchar(50) NULL,
    [Started] datetime NULL
)
CREATE TABLE [dbo].[Audit] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [JobTypeID] int NOT NULL,
    [JobTypeName] nvarchar(50) NULL,
    [JobID] int NOT NULL,
    [ActionID] int NOT NULL,
    [ActionName] nvarchar(50) NULL,
    [DateTime] datetime NOT NULL,
    [Status] nvarchar(max) NULL,
    [Source] nvarchar(50) NULL,
    [Filename] nvarchar(max) NULL,
    [Server] nvarchar(50) NULL,
    [CommandLine] nvarchar(max) NULL,
    [ActionResults] nvarchar(max) NULL,
    [Notification] int NOT NULL
)
GO
INSERT INTO [dbo].[JobTypes] ([Name], [Server], [ServerConcurrency], [FarmConcurrency], [DeleteDuplicates]) VALUES (N'Publish Form Template', NULL, 0, 0, 1)
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 1, N'Deactivate Form Template', 0, N'"%BIN%\stsadm.exe" -o DeActivateFormTemplate -url http://localhost/ -filename "%Filename%"')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 2, N'Remove Form Template', 0, N'"%BIN%\stsadm.exe" -o RemoveFormTemplate -filename "%Filename%"')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 3, N'Run Timer Jobs', 1, N'"%BIN%\stsadm.exe" -o execadmsvcjobs')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 4, N'Verify Form Template', 0, N'"%BIN%\stsadm.exe" -o verifyformtemplate -filename "%Filename%"')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 5, N'Upload Form Template', 0, N'"%BIN%\stsadm.exe" -o UploadFormTemplate -filename "%Filename%"')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 6, N'Run Timer Jobs', 1, N'"%BIN%\stsadm.exe" -o execadmsvcjobs')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 7, N'Set Form Category', 0, N'"%BIN%\stsadm.exe" -o setformtemplateproperty -filename "%Filename%" -pn category -pv "%Category%"')
INSERT INTO [dbo].[SubActions] ([JobTypeID], [RunOrder], [Name], [GateKeeper], [CommandLine]) VALUES (1, 8, N'Activate Form Template', 0, N'"%BIN%\stsadm.exe" -o ActivateFormTemplate -url http://localhost/ -filename "%Filename%"')
GO
