-- Setup rows of the main database that the opening of a Mandant and the BOM import need. Test data (articles,
-- templates, suppliers, resource lists) is not here: each test writes its own.

-- Database version: MainDevice refuses a version that sorts above CommonConstants.InternalApplicationVersion ("8.0").
INSERT INTO [USysSetup] ([Tree], [Token], [Property], [Value]) VALUES ('Admin', 'Info', 'Version', '8.0');
GO

-- Company 1 (PartnerId '*', year 0, as PropertiesAllUsers reads them; Cache -1 = read with the company's list).
-- 10002 MandantLand, Typ 2 (Short): the country, 1 = CountryId.Germany; 0 or no row would refuse the company.
INSERT INTO [KHKMandanten] ([Eigenschaft], [Jahr], [Mandant], [PartnerId], [Bezeichnung], [Wert], [Typ], [Cache], [Attribs])
    VALUES (10002, 0, 1, '*', NULL, '1', 2, -1, 0);
-- 10084 EingabemaskenformatierungArtikel, Typ 8 (FormatString): the article number format, read with
-- Expression.GetParameter(value, "Mask"), which takes "Mask:=..."; the tree gives no mask, so six digits.
INSERT INTO [KHKMandanten] ([Eigenschaft], [Jahr], [Mandant], [PartnerId], [Bezeichnung], [Wert], [Typ], [Cache], [Attribs])
    VALUES (10084, 0, 1, '*', 'Formatierung Artikel', 'Mask:=######', 8, -1, 0);
GO

-- The user of the service's configuration (RemotingLibrary.dll.config OLUsername, PriveTor.exe.config SQLLoginName):
-- MainDevice refuses a login whose USysSecurityUser row has no Description; company 1 with Rights 3 (Unlimited).
INSERT INTO [USysSecurityUser] ([UserName], [DisplayName], [Description], [UsePasswordPolicy]) VALUES ('pdm', 'pdm', 'pdm', 0);
INSERT INTO [USysSecurityClients] ([ClientNr], [UserType], [UserName], [Rights]) VALUES (1, 0, 'pdm', 3);
GO

-- The resource positions' Boolean user field that the BOM import marks its positions with and reads before it deletes
-- one (PriveTor.exe.config sageOLRessFieldCadMarker = USER_CAD): its column and its definition (Type 1, Boolean).
ALTER TABLE [KHKPpsRessourcenPositionen] ADD [USER_CAD] smallint NULL;
INSERT INTO [USysClassFields] ([Class], [Field], [Description], [Type], [MultiLine], [Locked], [Readonly], [Nullable],
    [ComboBoxLimitToList], [WSIstAktiv], [WSIstSichtbar], [WSIstGeaendert])
    VALUES ('Ressourcenposition', 'USER_CAD', 'aus CAD', 1, 0, 0, 0, -1, 0, 0, 0, 0);
GO
