-- Sample sales for the SQL Server stand-in; ticket 1001 has a line without a price
INSERT INTO [dbo].[Ticket] ([id]) VALUES (1001), (1002), (1003), (1004);
INSERT INTO [dbo].[TicketLigne] ([idTicket], [idArticle], [quantite], [pVente]) VALUES
    (1001, 300101, 3, 30.00), (1001, 300102, 1, 12.50), (1001, 300103, 2, NULL),
    (1002, 300201, 2, 20.00), (1002, 300202, 1, 5.99),
    (1003, 300301, 1, 49.90),
    (1004, 300401, 4, 10.00), (1004, 300402, 1, 15.00);
