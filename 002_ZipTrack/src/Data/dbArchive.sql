-- ZipTrack database (dbArchive.mdf): the four tables the managers read and write, and the
-- websites that IndexFactory.WebsiteType numbers 1 to 15.
CREATE TABLE [Websites] (
    [WebsiteID] int IDENTITY(1,1) PRIMARY KEY,
    [Name] nvarchar(255) NULL,
    [Password] nvarchar(255) NULL,
    [UserName] nvarchar(255) NULL,
    [WebsiteUrl] nvarchar(1024) NULL
);
CREATE TABLE [Archives] (
    [ArchiveID] int IDENTITY(1,1) PRIMARY KEY,
    [Comment] nvarchar(max) NULL,
    [Datestamp] datetime NULL,
    [Description] nvarchar(max) NULL,
    [FileSize] int NULL,
    [FileUrl] nvarchar(1024) NULL,
    [Name] nvarchar(255) NULL,
    [WebsiteID] int NULL
);
CREATE TABLE [Bookmarks] (
    [BookmarkID] int IDENTITY(1,1) PRIMARY KEY,
    [ArchiveID] int NULL,
    [Datestamp] datetime NULL,
    [Name] nvarchar(255) NULL,
    [Notes] nvarchar(max) NULL,
    [WebUrl] nvarchar(1024) NULL
);
CREATE TABLE [Documents] (
    [DocumentID] int IDENTITY(1,1) PRIMARY KEY,
    [ArchiveID] int NULL,
    [Comment] nvarchar(max) NULL,
    [Content] nvarchar(max) NULL,
    [ContentTypeID] int NULL,
    [FileDate] datetime NULL,
    [FileSize] int NULL,
    [LanguageID] int NULL,
    [Name] nvarchar(1024) NULL,
    [Percentage] int NULL,
    [Version] int NULL
);
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Undefined', '', '', '');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('CodeProject', '', '', 'http://www.codeproject.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Planet Source Code', '', '', 'http://www.planet-source-code.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('CodePlex', '', '', 'http://www.codeplex.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('ASP.NET', '', '', 'http://www.asp.net');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('MSDN', '', '', 'http://msdn.microsoft.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('VB.NET Heaven', '', '', 'http://www.vbdotnetheaven.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Visual Studio Magazine', '', '', 'http://visualstudiomagazine.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Windows Forms', '', '', 'http://windowsclient.net');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('MSDN Code Gallery', '', '', 'http://code.msdn.microsoft.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Flashkit', '', '', 'http://www.flashkit.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Adobe Developer Connection', '', '', 'http://www.adobe.com/devnet');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('SourceForge', '', '', 'http://sourceforge.net');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Google Code', '', '', 'http://code.google.com');
INSERT INTO [Websites] ([Name], [Password], [UserName], [WebsiteUrl]) VALUES ('Facebook', '', '', 'http://developers.facebook.com');
