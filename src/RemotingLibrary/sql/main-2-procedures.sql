-- Procedures and the trigger of the main database that the code calls or relies on.

-- MainDevice.GetTan (and through it every entity insert with a TAN column, e.g. KHKPpsRessourcenPositionen.BelPosID):
-- the next free key of a table for a company, counted in ELBELORTan. @Increment keys are taken at once; @Tan is the
-- first of them. A table and company without a row yet start at 1.
CREATE PROCEDURE [spSysTan]
    @Table varchar(255),
    @Mandant smallint,
    @Increment smallint,
    @Tan int OUTPUT
AS
IF EXISTS (SELECT [Tan] FROM [ELBELORTan] WHERE [Tabelle] = @Table AND [Mandant] = @Mandant)
BEGIN
    UPDATE [ELBELORTan] SET [Tan] = [Tan] + @Increment WHERE [Tabelle] = @Table AND [Mandant] = @Mandant
    SELECT @Tan = [Tan] - @Increment + 1 FROM [ELBELORTan] WHERE [Tabelle] = @Table AND [Mandant] = @Mandant
END
ELSE
BEGIN
    INSERT INTO [ELBELORTan] ([Tabelle], [Mandant], [Tan]) VALUES (@Table, @Mandant, @Increment)
    SET @Tan = 1
END
RETURN 0
GO

-- MainDevice runs this on every connection it opens: the application user behind the database login, kept in
-- USysContextInfo under the user name as its context key.
CREATE PROCEDURE [spSysContextInfoSet]
    @ApplicationUsername varchar(128)
AS
IF EXISTS (SELECT [ApplicationUsername] FROM [USysContextInfo] WHERE [ContextInfo] = CAST(@ApplicationUsername AS varbinary(128)))
    UPDATE [USysContextInfo] SET [ApplicationUsername] = @ApplicationUsername, [UpdatedAt] = GETDATE()
        WHERE [ContextInfo] = CAST(@ApplicationUsername AS varbinary(128))
ELSE
    INSERT INTO [USysContextInfo] ([ContextInfo], [ApplicationUsername], [UpdatedAt])
        VALUES (CAST(@ApplicationUsername AS varbinary(128)), @ApplicationUsername, GETDATE())
RETURN 0
GO

-- MainDevice runs this before it closes a connection. The plain form keeps no state per connection (the user's row
-- stays for the next connection of that user), so there is nothing to clear.
CREATE PROCEDURE [spSysContextInfoClear]
AS
RETURN 0
GO

-- Every new article gets its variant 0 row (AuspraegungID 0), which the article clone and the BOM import read back
-- through Entities.ArtikelVarianten and no code writes. The row's NOT NULL columns start at 0.
CREATE TRIGGER [trKHKArtikelVariante0] ON [KHKArtikel] AFTER INSERT
AS
INSERT INTO [KHKArtikelVarianten] ([Artikelnummer], [Mandant], [AuspraegungID],
    [WSIstWebshopArtikel], [WSIstVerkaufsArtikel], [WSIstSichtbar], [WSIstNeu], [WSLagerAnzeige], [WSZeigeHersteller],
    [WSIstGeaendert], [WSIstHauptbildGeaendert], [WSIstGalerieGeaendert], [WSIstStandardvariante],
    [WSMindestbestellmenge], [WSStaffelung])
SELECT [Artikelnummer], [Mandant], 0,
    0, 0, 0, 0, 0, 0,
    0, 0, 0, 0,
    0, 0
FROM inserted
GO
