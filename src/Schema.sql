-- Tables of the Solsys database that GedRetourWeb reads (Ticket, TicketLigne) and writes
-- (MS_RetourWeb, MS_RetourWebDetail), as mapped in RetourWebDataContext.vb
CREATE TABLE [dbo].[Ticket] (
    [id] int NOT NULL PRIMARY KEY
);
CREATE TABLE [dbo].[TicketLigne] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [idTicket] int NOT NULL REFERENCES [dbo].[Ticket] ([id]),
    [idArticle] bigint NOT NULL,
    [quantite] int NOT NULL,
    [pVente] decimal(18,2) NULL
);
CREATE TABLE [dbo].[MS_RetourWeb] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [idTicket] int NOT NULL,
    [CodeClient] nvarchar(14) NOT NULL,
    [DateRetour] datetime NOT NULL,
    [RefColis] nvarchar(30) NOT NULL,
    [total] decimal(18,2) NOT NULL
);
CREATE UNIQUE INDEX [IX_MS_RetourWeb] ON [dbo].[MS_RetourWeb] ([RefColis]);
CREATE TABLE [dbo].[MS_RetourWebDetail] (
    [id] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [idRetour] int NOT NULL REFERENCES [dbo].[MS_RetourWeb] ([id]),
    [idArt] bigint NOT NULL,
    [qtt] int NOT NULL,
    [montant] decimal(18,2) NOT NULL
);
