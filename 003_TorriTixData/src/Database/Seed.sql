-- Smallest data the start and the jobs need: settings, enum values, one clinic with one department,
-- two users (admin/admin, user/user), lookups, a few customers with animals. No licence key.

-- languages the translations use (Settings.Enterprise.LanguageCode)
INSERT INTO [dbo].[tbl_Country] ([col_Culturename]) VALUES
    (N'sv'),
    (N'no'),
    (N'en')
GO

-- application settings read at start (Main.SetCountryCode reads CountryCode)
INSERT INTO [dbo].[tbl_ApplicationSettings] ([col_SettingsDefinition]) VALUES
    (N'<Properties><CountryCode>SE</CountryCode><LanguageCode>sv</LanguageCode></Properties>')
GO

-- enum values: ProtectionLevel (access of a role to a ribbon group), BillPaymentMethod, ContactTypeForLog (customer contact log),
-- AnimalType (540: the type tbl_Animal gives a new animal), ObjectState (640: how a new medical record structure node shows its sub items)
INSERT INTO [dbo].[tbl_EnumValue] ([col_ID], [col_EnumType], [col_RDate]) VALUES
    (3, N'ProtectionLevel', '2024-01-02T09:00:00'),
    (1, N'ProtectionLevel', '2024-01-02T09:00:00'),
    (-2, N'ProtectionLevel', '2024-01-02T09:00:00'),
    (50, N'BillPaymentMethod', '2024-01-02T09:00:00'),
    (51, N'BillPaymentMethod', '2024-01-02T09:00:00'),
    (60, N'ContactTypeForLog', '2024-01-02T09:00:00'),
    (61, N'ContactTypeForLog', '2024-01-02T09:00:00'),
    (540, N'AnimalType', '2024-01-02T09:00:00'),
    (640, N'ObjectState', '2024-01-02T09:00:00')
GO

-- enum texts
SET IDENTITY_INSERT [dbo].[tbl_EnumValueTranslation] ON
INSERT INTO [dbo].[tbl_EnumValueTranslation] ([col_ID], [col_RefEnumValueID], [col_Languagecode], [col_EnumText]) VALUES
    (1, 3, N'sv', N'Full åtkomst'),
    (2, 3, N'no', N'Full tilgang'),
    (3, 3, N'en', N'Full access'),
    (4, 1, N'sv', N'Endast läsning'),
    (5, 1, N'no', N'Kun lesetilgang'),
    (6, 1, N'en', N'Read only'),
    (7, -2, N'sv', N'Ingen åtkomst'),
    (8, -2, N'no', N'Ingen tilgang'),
    (9, -2, N'en', N'No access'),
    (10, 50, N'sv', N'Kontant'),
    (11, 50, N'no', N'Kontant'),
    (12, 50, N'en', N'Cash'),
    (13, 51, N'sv', N'Bankkort'),
    (14, 51, N'no', N'Bankkort'),
    (15, 51, N'en', N'Card'),
    (16, 60, N'sv', N'Telefonsamtal'),
    (17, 60, N'no', N'Telefonsamtale'),
    (18, 60, N'en', N'Phone call'),
    (19, 61, N'sv', N'E-post'),
    (20, 61, N'no', N'E-post'),
    (21, 61, N'en', N'E-mail'),
    (22, 540, N'sv', N'Enskilt djur'),
    (23, 540, N'no', N'Enkeltdyr'),
    (24, 540, N'en', N'Single animal'),
    (25, 640, N'sv', N'Visa underposter'),
    (26, 640, N'no', N'Vis underposter'),
    (27, 640, N'en', N'Show sub items')
SET IDENTITY_INSERT [dbo].[tbl_EnumValueTranslation] OFF
GO

-- postal codes
SET IDENTITY_INSERT [dbo].[tbl_ZipCode] ON
INSERT INTO [dbo].[tbl_ZipCode] ([col_ID], [col_ZipCode], [col_City], [col_CountryCode]) VALUES
    (1, N'11122', N'Stockholm', N'SE'),
    (2, N'41103', N'Göteborg', N'SE'),
    (3, N'0150', N'Oslo', N'NO')
SET IDENTITY_INSERT [dbo].[tbl_ZipCode] OFF
GO

-- the enterprise
SET IDENTITY_INSERT [dbo].[tbl_Consern] ON
INSERT INTO [dbo].[tbl_Consern] ([col_ID], [col_Consern], [col_Address], [col_ZipCodeID], [col_Prefix], [col_IsUsingIndependentJournalNumber], [col_IsUsingIndependentSaleNumber]) VALUES
    (1, N'Torritix Djurklinik AB', N'Storgatan 1', 1, N'TD', 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_Consern] OFF
GO

-- one clinic; col_Name is stored encrypted (CryptHelper.fPviDecrypt gives "Torritix Djurklinik")
SET IDENTITY_INSERT [dbo].[tbl_Clinic] ON
INSERT INTO [dbo].[tbl_Clinic] ([col_ID], [col_ConsernID], [col_Name], [col_Address], [col_ZipCodeID], [col_Prefix], [col_VisitAddress], [col_IsUsingIndependentJournalNumber], [col_IsUsingAddressFromConsern], [col_IsUsingIndependentSaleNumber]) VALUES
    (1, 1, N'+AKXTYWLADPr4MPARy9LCl9mHpM9bLg9kHB8PivLCXE=', N'Storgatan 1', 1, N'TD', N'Storgatan 1', 0, 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_Clinic] OFF
GO

-- one department
SET IDENTITY_INSERT [dbo].[tbl_Department] ON
INSERT INTO [dbo].[tbl_Department] ([col_ID], [col_ClinicID], [col_Department], [col_Address], [col_ZipCodeId], [col_Prefix], [col_IsUsingAddressFromClinic], [col_IsUsingIndependentJournalNumber], [col_IsUsingIndependentSaleNumber]) VALUES
    (1, 1, N'Smådjur', N'Storgatan 1', 1, N'SD', 1, 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_Department] OFF
GO

-- the accounting client the users log in to
SET IDENTITY_INSERT [dbo].[tbl_AccountClient] ON
INSERT INTO [dbo].[tbl_AccountClient] ([col_ID], [col_Name], [col_OrgNo], [col_InvoiceName], [col_InvoiceAddress], [col_InvoiceZipCodeID], [col_InvoicePayTerm], [col_IsInDutyOfTax], [col_IsSaleAllowed], [col_Prefix], [col_InventoryMethod], [col_IsInActive], [col_PeriodTermin]) VALUES
    (1, N'Torritix Djurklinik AB', N'556000-0000', N'Torritix Djurklinik AB', N'Storgatan 1', 1, 14, 1, 1, N'TD', N'FIFO', 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_AccountClient] OFF
GO

-- roles; a leading # marks a system role
SET IDENTITY_INSERT [dbo].[tbl_UserRoleName] ON
INSERT INTO [dbo].[tbl_UserRoleName] ([col_ID], [col_UserRoleName], [col_IsSystemAdministrator], [col_IsStudent]) VALUES
    (1, N'#Administrator', 1, 0),
    (2, N'Reception', 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_UserRoleName] OFF
GO

-- titles
SET IDENTITY_INSERT [dbo].[tbl_UserTitle] ON
INSERT INTO [dbo].[tbl_UserTitle] ([col_ID], [col_pvRef]) VALUES
    (1, N'Veterinarian')
SET IDENTITY_INSERT [dbo].[tbl_UserTitle] OFF
GO

-- title names
SET IDENTITY_INSERT [dbo].[tbl_UserTitleTranslation] ON
INSERT INTO [dbo].[tbl_UserTitleTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Title]) VALUES
    (1, 1, N'sv', N'Veterinär'),
    (2, 1, N'no', N'Veterinær'),
    (3, 1, N'en', N'Veterinarian')
SET IDENTITY_INSERT [dbo].[tbl_UserTitleTranslation] OFF
GO

-- user types
SET IDENTITY_INSERT [dbo].[tbl_UserType] ON
INSERT INTO [dbo].[tbl_UserType] ([col_ID], [col_pvRef], [col_IsHealthCarePersonal]) VALUES
    (1, N'Veterinarian', 1),
    (2, N'Reception', 0)
SET IDENTITY_INSERT [dbo].[tbl_UserType] OFF
GO

-- user type names
SET IDENTITY_INSERT [dbo].[tbl_UserTypeTranslation] ON
INSERT INTO [dbo].[tbl_UserTypeTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_UserType]) VALUES
    (1, 1, N'sv', N'Veterinär'),
    (2, 1, N'no', N'Veterinær'),
    (3, 1, N'en', N'Veterinarian'),
    (4, 2, N'sv', N'Reception'),
    (5, 2, N'no', N'Resepsjon'),
    (6, 2, N'en', N'Reception')
SET IDENTITY_INSERT [dbo].[tbl_UserTypeTranslation] OFF
GO

-- users: admin (password admin) and user (password user)
SET IDENTITY_INSERT [dbo].[tbl_User] ON
INSERT INTO [dbo].[tbl_User] ([col_ID], [col_UserName], [col_Name], [col_LanguageCode], [col_UserRoleNameID], [col_UserTitleID], [col_UserTypeID], [col_StartDate], [col_PasswordHash], [col_IsLdapUser], [col_IsEconomicResponsible], [col_IsResponsiblePersonal], [col_RDate], [col_Mobiltype]) VALUES
    (1, N'admin', N'Administrator', N'sv', 1, 1, 1, '2024-01-01T00:00:00', N'PBKDF2$10000$NH0Dxs9YA5JKOzGzjDpnXw==$a4fZdlUy5E0vyQgQjb7rAtLArXxFg3W6nIPPZTiBB4g=', 0, 1, 1, '2024-01-02T09:00:00', 0),
    (2, N'user', N'Anna Andersson', N'sv', 2, NULL, 2, '2024-01-01T00:00:00', N'PBKDF2$10000$wSp7ppJ0ViSitlOWPWOFWA==$sTA4kN6gwiqp5LXxjFqg9F7iod4xsjczl24vK4kU5QU=', 0, 0, 1, '2024-01-02T09:00:00', 0)
SET IDENTITY_INSERT [dbo].[tbl_User] OFF
GO

-- each user works for the one accounting client in the one department; speed-login PINs 11234 (admin) and 22345 (user), stored encrypted
SET IDENTITY_INSERT [dbo].[tbl_UserAccountClient] ON
INSERT INTO [dbo].[tbl_UserAccountClient] ([col_ID], [col_RefUserID], [col_AccountClientID], [col_DepartmentID], [col_UserID], [col_SpeedLogin]) VALUES
    (1, 1, 1, 1, 1, N'2q/j+pjAWkQsOQkm02bPvA=='),
    (2, 2, 1, 1, 1, N'fEfr7UXLNoom7J5xZZzicg==')
SET IDENTITY_INSERT [dbo].[tbl_UserAccountClient] OFF
GO

-- access right (ProtectionLevel id) of each role per ribbon group of the main window
SET IDENTITY_INSERT [dbo].[tbl_UserRolesFormAccessRight] ON
INSERT INTO [dbo].[tbl_UserRolesFormAccessRight] ([col_ID], [col_UserRoleID], [col_MenuGroupName], [col_AccessPermissionID], [col_UserID]) VALUES
    (1, 1, N'RibbonPageGroup1', 3, 1),
    (2, 1, N'RibbonPageGroupAbout', 3, 1),
    (3, 1, N'RibbonPageGroupAccountsSetting', 3, 1),
    (4, 1, N'RibbonPageGroupAnimalSettings', 3, 1),
    (5, 1, N'RibbonPageGroupAppearance', 3, 1),
    (6, 1, N'RibbonPageGroupAppointments', 3, 1),
    (7, 1, N'RibbonPageGroupBackup', 3, 1),
    (8, 1, N'RibbonPageGroupCashCount', 3, 1),
    (9, 1, N'RibbonPageGroupCommunications', 3, 1),
    (10, 1, N'RibbonPageGroupCustomerRecords', 3, 1),
    (11, 1, N'RibbonPageGroupCustomerSettings', 3, 1),
    (12, 1, N'RibbonPageGroupDatabase', 3, 1),
    (13, 1, N'RibbonPageGroupEconomicAccountsReceivable', 3, 1),
    (14, 1, N'RibbonPageGroupEconomicOverview', 3, 1),
    (15, 1, N'RibbonPageGroupEconomicPrices', 3, 1),
    (16, 1, N'RibbonPageGroupEconomicReporting', 3, 1),
    (17, 1, N'RibbonPageGroupEconomicSettings', 3, 1),
    (18, 1, N'RibbonPageGroupHospitalizationSettings', 3, 1),
    (19, 1, N'RibbonPageGroupInventory', 3, 1),
    (20, 1, N'RibbonPageGroupInventoryAdmin', 3, 1),
    (21, 1, N'RibbonPageGroupInventoryProcure', 3, 1),
    (22, 1, N'RibbonPageGroupInventorySetup', 3, 1),
    (23, 1, N'RibbonPageGroupKnolwdgebase', 3, 1),
    (24, 1, N'RibbonPageGroupLab', 3, 1),
    (25, 1, N'RibbonPageGroupLanguage', 3, 1),
    (26, 1, N'RibbonPageGroupLogs', 3, 1),
    (27, 1, N'RibbonPageGroupMedicalDHP', 3, 1),
    (28, 1, N'RibbonPageGroupMedicalRecord', 3, 1),
    (29, 1, N'RibbonPageGroupMedicalSettings', 3, 1),
    (30, 1, N'RibbonPageGroupMedication', 3, 1),
    (31, 1, N'RibbonPageGroupMenuVisibility', 3, 1),
    (32, 1, N'RibbonPageGroupOverview', 3, 1),
    (33, 1, N'RibbonPageGroupPlan', 3, 1),
    (34, 1, N'RibbonPageGroupPracticeAppointments', 3, 1),
    (35, 1, N'RibbonPageGroupPracticeFarmLog', 3, 1),
    (36, 1, N'RibbonPageGroupPracticePhoneSync', 3, 1),
    (37, 1, N'RibbonPageGroupPracticeVisit', 3, 1),
    (38, 1, N'RibbonPageGroupPreferences', 3, 1),
    (39, 1, N'RibbonPageGroupQuery', 3, 1),
    (40, 1, N'RibbonPageGroupReminderSettings', 3, 1),
    (41, 1, N'RibbonPageGroupReports', 3, 1),
    (42, 1, N'RibbonPageGroupRoster', 3, 1),
    (43, 1, N'RibbonPageGroupSales', 3, 1),
    (44, 1, N'RibbonPageGroupSegmentation', 3, 1),
    (45, 1, N'RibbonPageGroupSettings', 3, 1),
    (46, 1, N'RibbonPageGroupSummons', 3, 1),
    (47, 1, N'RibbonPageGroupSystemSettings', 3, 1),
    (48, 1, N'RibbonPageGroupTemplates', 3, 1),
    (49, 1, N'RibbonPageGroupUICustomizations', 3, 1),
    (50, 1, N'RibbonPageGroupUsers', 3, 1),
    (51, 2, N'RibbonPageGroup1', 3, 1),
    (52, 2, N'RibbonPageGroupAbout', 3, 1),
    (53, 2, N'RibbonPageGroupAccountsSetting', 3, 1),
    (54, 2, N'RibbonPageGroupAnimalSettings', 3, 1),
    (55, 2, N'RibbonPageGroupAppearance', 3, 1),
    (56, 2, N'RibbonPageGroupAppointments', 3, 1),
    (57, 2, N'RibbonPageGroupBackup', 1, 1),
    (58, 2, N'RibbonPageGroupCashCount', 3, 1),
    (59, 2, N'RibbonPageGroupCommunications', 3, 1),
    (60, 2, N'RibbonPageGroupCustomerRecords', 3, 1),
    (61, 2, N'RibbonPageGroupCustomerSettings', 3, 1),
    (62, 2, N'RibbonPageGroupDatabase', 1, 1),
    (63, 2, N'RibbonPageGroupEconomicAccountsReceivable', 3, 1),
    (64, 2, N'RibbonPageGroupEconomicOverview', 3, 1),
    (65, 2, N'RibbonPageGroupEconomicPrices', 3, 1),
    (66, 2, N'RibbonPageGroupEconomicReporting', 3, 1),
    (67, 2, N'RibbonPageGroupEconomicSettings', 3, 1),
    (68, 2, N'RibbonPageGroupHospitalizationSettings', 3, 1),
    (69, 2, N'RibbonPageGroupInventory', 3, 1),
    (70, 2, N'RibbonPageGroupInventoryAdmin', 3, 1),
    (71, 2, N'RibbonPageGroupInventoryProcure', 3, 1),
    (72, 2, N'RibbonPageGroupInventorySetup', 3, 1),
    (73, 2, N'RibbonPageGroupKnolwdgebase', 3, 1),
    (74, 2, N'RibbonPageGroupLab', 3, 1),
    (75, 2, N'RibbonPageGroupLanguage', 3, 1),
    (76, 2, N'RibbonPageGroupLogs', 1, 1),
    (77, 2, N'RibbonPageGroupMedicalDHP', 3, 1),
    (78, 2, N'RibbonPageGroupMedicalRecord', 3, 1),
    (79, 2, N'RibbonPageGroupMedicalSettings', 3, 1),
    (80, 2, N'RibbonPageGroupMedication', 3, 1),
    (81, 2, N'RibbonPageGroupMenuVisibility', 3, 1),
    (82, 2, N'RibbonPageGroupOverview', 3, 1),
    (83, 2, N'RibbonPageGroupPlan', 3, 1),
    (84, 2, N'RibbonPageGroupPracticeAppointments', 3, 1),
    (85, 2, N'RibbonPageGroupPracticeFarmLog', 3, 1),
    (86, 2, N'RibbonPageGroupPracticePhoneSync', 3, 1),
    (87, 2, N'RibbonPageGroupPracticeVisit', 3, 1),
    (88, 2, N'RibbonPageGroupPreferences', 3, 1),
    (89, 2, N'RibbonPageGroupQuery', 3, 1),
    (90, 2, N'RibbonPageGroupReminderSettings', 3, 1),
    (91, 2, N'RibbonPageGroupReports', 3, 1),
    (92, 2, N'RibbonPageGroupRoster', 3, 1),
    (93, 2, N'RibbonPageGroupSales', 3, 1),
    (94, 2, N'RibbonPageGroupSegmentation', 3, 1),
    (95, 2, N'RibbonPageGroupSettings', 3, 1),
    (96, 2, N'RibbonPageGroupSummons', 3, 1),
    (97, 2, N'RibbonPageGroupSystemSettings', 1, 1),
    (98, 2, N'RibbonPageGroupTemplates', 3, 1),
    (99, 2, N'RibbonPageGroupUICustomizations', 3, 1),
    (100, 2, N'RibbonPageGroupUsers', 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_UserRolesFormAccessRight] OFF
GO

-- contact types (col_ContactTypeEnumID = DevTypes.ContactTypeCode; 195 and 196 = DevTypes.PyramidionContactTypeCode, a user's credentials)
SET IDENTITY_INSERT [dbo].[tbl_ContactType] ON
INSERT INTO [dbo].[tbl_ContactType] ([col_ID], [col_ContactTypeEnumID], [col_pvRef], [col_ShowByDef]) VALUES
    (1, 170, N'Email', 1),
    (2, 171, N'PhoneMobile', 1),
    (3, 172, N'PhoneHome', 0),
    (4, 176, N'PhoneWork', 0),
    (5, 195, N'PyramidionUserName', 0),
    (6, 196, N'PyramidionPassword', 0)
SET IDENTITY_INSERT [dbo].[tbl_ContactType] OFF
GO

-- contact type names
SET IDENTITY_INSERT [dbo].[tbl_ContactTypeTranslation] ON
INSERT INTO [dbo].[tbl_ContactTypeTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_ContactType]) VALUES
    (1, 1, N'sv', N'E-post'),
    (2, 1, N'no', N'E-post'),
    (3, 1, N'en', N'E-mail'),
    (4, 2, N'sv', N'Mobil'),
    (5, 2, N'no', N'Mobil'),
    (6, 2, N'en', N'Mobile'),
    (7, 3, N'sv', N'Telefon hem'),
    (8, 3, N'no', N'Telefon privat'),
    (9, 3, N'en', N'Home phone'),
    (10, 4, N'sv', N'Telefon arbete'),
    (11, 4, N'no', N'Telefon arbeid'),
    (12, 4, N'en', N'Work phone'),
    (13, 5, N'sv', N'Pyramidion användarnamn'),
    (14, 5, N'no', N'Pyramidion brukernavn'),
    (15, 5, N'en', N'Pyramidion user name'),
    (16, 6, N'sv', N'Pyramidion lösenord'),
    (17, 6, N'no', N'Pyramidion passord'),
    (18, 6, N'en', N'Pyramidion password')
SET IDENTITY_INSERT [dbo].[tbl_ContactTypeTranslation] OFF
GO

-- customer types
SET IDENTITY_INSERT [dbo].[tbl_CustomerType] ON
INSERT INTO [dbo].[tbl_CustomerType] ([col_ID], [col_CustomerTypeCodeEnumID], [col_pvRef]) VALUES
    (1, 1, N'Private'),
    (2, 2, N'Business')
SET IDENTITY_INSERT [dbo].[tbl_CustomerType] OFF
GO

-- customer type names
SET IDENTITY_INSERT [dbo].[tbl_CustomerTypeTranslation] ON
INSERT INTO [dbo].[tbl_CustomerTypeTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_CustomerType]) VALUES
    (1, 1, N'sv', N'Privat'),
    (2, 1, N'no', N'Privat'),
    (3, 1, N'en', N'Private'),
    (4, 2, N'sv', N'Företag'),
    (5, 2, N'no', N'Bedrift'),
    (6, 2, N'en', N'Business')
SET IDENTITY_INSERT [dbo].[tbl_CustomerTypeTranslation] OFF
GO

-- species
SET IDENTITY_INSERT [dbo].[tbl_AnimalSpecies] ON
INSERT INTO [dbo].[tbl_AnimalSpecies] ([col_ID], [col_pvRef], [col_RDate]) VALUES
    (1, N'Dog', '2024-01-02T09:00:00'),
    (2, N'Cat', '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_AnimalSpecies] OFF
GO

-- species names
SET IDENTITY_INSERT [dbo].[tbl_AnimalSpeciesTranslation] ON
INSERT INTO [dbo].[tbl_AnimalSpeciesTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Species]) VALUES
    (1, 1, N'sv', N'Hund'),
    (2, 1, N'no', N'Hund'),
    (3, 1, N'en', N'Dog'),
    (4, 2, N'sv', N'Katt'),
    (5, 2, N'no', N'Katt'),
    (6, 2, N'en', N'Cat')
SET IDENTITY_INSERT [dbo].[tbl_AnimalSpeciesTranslation] OFF
GO

-- breeds
SET IDENTITY_INSERT [dbo].[tbl_AnimalBreed] ON
INSERT INTO [dbo].[tbl_AnimalBreed] ([col_ID], [col_AnimalSpeciesID], [col_pvRef]) VALUES
    (1, 1, N'Labrador'),
    (2, 1, N'Border Collie'),
    (3, 2, N'Norwegian Forest Cat')
SET IDENTITY_INSERT [dbo].[tbl_AnimalBreed] OFF
GO

-- breed names
SET IDENTITY_INSERT [dbo].[tbl_AnimalBreedTranslation] ON
INSERT INTO [dbo].[tbl_AnimalBreedTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Breed]) VALUES
    (1, 1, N'sv', N'Labrador retriever'),
    (2, 1, N'no', N'Labrador retriever'),
    (3, 1, N'en', N'Labrador retriever'),
    (4, 2, N'sv', N'Border collie'),
    (5, 2, N'no', N'Border collie'),
    (6, 2, N'en', N'Border collie'),
    (7, 3, N'sv', N'Norsk skogskatt'),
    (8, 3, N'no', N'Norsk skogkatt'),
    (9, 3, N'en', N'Norwegian forest cat')
SET IDENTITY_INSERT [dbo].[tbl_AnimalBreedTranslation] OFF
GO

-- sexes
SET IDENTITY_INSERT [dbo].[tbl_AnimalSex] ON
INSERT INTO [dbo].[tbl_AnimalSex] ([col_ID], [col_pvRef]) VALUES
    (1, N'Male'),
    (2, N'Female')
SET IDENTITY_INSERT [dbo].[tbl_AnimalSex] OFF
GO

-- sex names
SET IDENTITY_INSERT [dbo].[tbl_AnimalSexTranslation] ON
INSERT INTO [dbo].[tbl_AnimalSexTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Sex]) VALUES
    (1, 1, N'sv', N'Hane'),
    (2, 1, N'no', N'Hann'),
    (3, 1, N'en', N'Male'),
    (4, 2, N'sv', N'Hona'),
    (5, 2, N'no', N'Hunn'),
    (6, 2, N'en', N'Female')
SET IDENTITY_INSERT [dbo].[tbl_AnimalSexTranslation] OFF
GO

-- colours
SET IDENTITY_INSERT [dbo].[tbl_AnimalColor] ON
INSERT INTO [dbo].[tbl_AnimalColor] ([col_ID], [col_pvRef]) VALUES
    (1, N'Black'),
    (2, N'Brown')
SET IDENTITY_INSERT [dbo].[tbl_AnimalColor] OFF
GO

-- colour names
SET IDENTITY_INSERT [dbo].[tbl_AnimalColorTranslation] ON
INSERT INTO [dbo].[tbl_AnimalColorTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Color]) VALUES
    (1, 1, N'sv', N'Svart'),
    (2, 1, N'no', N'Sort'),
    (3, 1, N'en', N'Black'),
    (4, 2, N'sv', N'Brun'),
    (5, 2, N'no', N'Brun'),
    (6, 2, N'en', N'Brown')
SET IDENTITY_INSERT [dbo].[tbl_AnimalColorTranslation] OFF
GO

-- animal statuses (col_StatusTypeEnumID = DevTypes.AnimalStatusID)
SET IDENTITY_INSERT [dbo].[tbl_AnimalStatus] ON
INSERT INTO [dbo].[tbl_AnimalStatus] ([col_ID], [col_pvRef], [col_StatusTypeEnumID]) VALUES
    (1, N'Active', 0),
    (2, N'NeedsReview', 3)
SET IDENTITY_INSERT [dbo].[tbl_AnimalStatus] OFF
GO

-- animal status names
SET IDENTITY_INSERT [dbo].[tbl_AnimalStatusTranslation] ON
INSERT INTO [dbo].[tbl_AnimalStatusTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Status]) VALUES
    (1, 1, N'sv', N'Aktiv'),
    (2, 1, N'no', N'Aktiv'),
    (3, 1, N'en', N'Active'),
    (4, 2, N'sv', N'Behöver granskas'),
    (5, 2, N'no', N'Må gjennomgås'),
    (6, 2, N'en', N'Needs review')
SET IDENTITY_INSERT [dbo].[tbl_AnimalStatusTranslation] OFF
GO

-- reasons an animal is inactive
SET IDENTITY_INSERT [dbo].[tbl_AnimalInactive] ON
INSERT INTO [dbo].[tbl_AnimalInactive] ([col_ID], [col_pvRef], [col_RemoveFrom]) VALUES
    (1, N'Deceased', 1)
SET IDENTITY_INSERT [dbo].[tbl_AnimalInactive] OFF
GO

-- inactivation texts
SET IDENTITY_INSERT [dbo].[tbl_AnimalInactiveTranslation] ON
INSERT INTO [dbo].[tbl_AnimalInactiveTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_InactivatedText]) VALUES
    (1, 1, N'sv', N'Avliden'),
    (2, 1, N'no', N'Død'),
    (3, 1, N'en', N'Deceased')
SET IDENTITY_INSERT [dbo].[tbl_AnimalInactiveTranslation] OFF
GO

-- journal statuses (col_StatusTypeEnumID = DevTypes.JournalKeyStatus)
SET IDENTITY_INSERT [dbo].[tbl_JournalStatus] ON
INSERT INTO [dbo].[tbl_JournalStatus] ([col_ID], [col_pvRef], [col_StatusTypeEnumID]) VALUES
    (1, N'Open', 0),
    (2, N'Closed', 3),
    (3, N'Opened', 1),
    (4, N'PatientIsAtTheClinic', 2)
SET IDENTITY_INSERT [dbo].[tbl_JournalStatus] OFF
GO

-- journal status names
SET IDENTITY_INSERT [dbo].[tbl_JournalStatusTranslation] ON
INSERT INTO [dbo].[tbl_JournalStatusTranslation] ([col_ID], [col_refID], [col_LanguageCode], [col_Status]) VALUES
    (1, 1, N'sv', N'Öppen'),
    (2, 1, N'no', N'Åpen'),
    (3, 1, N'en', N'Open'),
    (4, 2, N'sv', N'Avslutad'),
    (5, 2, N'no', N'Avsluttet'),
    (6, 2, N'en', N'Closed'),
    (7, 3, N'sv', N'Påbörjad'),
    (8, 3, N'no', N'Påbegynt'),
    (9, 3, N'en', N'Opened'),
    (10, 4, N'sv', N'Patienten på kliniken'),
    (11, 4, N'no', N'Pasienten på klinikken'),
    (12, 4, N'en', N'Patient at the clinic')
SET IDENTITY_INSERT [dbo].[tbl_JournalStatusTranslation] OFF
GO

-- customers
SET IDENTITY_INSERT [dbo].[tbl_Customer] ON
INSERT INTO [dbo].[tbl_Customer] ([col_ID], [col_Customer], [col_CustomerTypeID], [col_LastName], [col_FirstName], [col_Address], [col_ZipCodeID], [col_CustomerNumber], [col_CustomerType], [col_StdUserID], [col_UserID], [col_RDate], [col_UDate], [col_IsUsingSMSAsCommunication], [col_IsUsingEmailAsCommunication], [col_MainSpeciesID], [col_IsAllowedCredit], [col_IsGoldCustomer], [col_IsImportantMessage], [col_IsInActive], [col_IsUsingLetterAsCommunication], [col_IsCreditCheckAllowed], [col_IsReferred], [col_Anonymized]) VALUES
    (1, N'Andersson, Karin', 1, N'Andersson', N'Karin', N'Storgatan 10', 1, 1001, 0, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0),
    (2, N'Johansson, Per', 1, N'Johansson', N'Per', N'Avenyn 5', 2, 1002, 0, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0),
    (3, N'Larsen, Ingrid', 1, N'Larsen', N'Ingrid', N'Karl Johans gate 3', 3, 1003, 0, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0),
    (4, N'Agria Djurförsäkring', 2, N'Agria Djurförsäkring', NULL, N'Box 70306', 1, 1004, 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 0, NULL, 0, 0, 0, 0, 0, 0, 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_Customer] OFF
GO

-- customer phone numbers and e-mail addresses
SET IDENTITY_INSERT [dbo].[tbl_ContactCustomer] ON
INSERT INTO [dbo].[tbl_ContactCustomer] ([col_ID], [col_CustomerID], [col_ContactTypeID], [col_ContactValue], [col_IsUsingSMS], [col_IsDefaultContactValue], [col_UserID], [col_RDate], [col_UDate], [col_IsSMSSendingError]) VALUES
    (1, 1, 2, N'+46701234567', 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0),
    (2, 1, 1, N'karin.andersson@example.se', 0, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0),
    (3, 2, 2, N'+46702345678', 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0),
    (4, 2, 1, N'per.johansson@example.se', 0, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0),
    (5, 3, 2, N'+4793456789', 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0),
    (6, 4, 2, N'+4687370000', 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0)
SET IDENTITY_INSERT [dbo].[tbl_ContactCustomer] OFF
GO

-- the insurance company (a customer of its own)
INSERT INTO [dbo].[tbl_InsuranceCompany] ([col_ID], [col_ClinicNumberAtInsuranceCompany]) VALUES
    (4, N'1001')
GO

-- animals
SET IDENTITY_INSERT [dbo].[tbl_Animal] ON
INSERT INTO [dbo].[tbl_Animal] ([col_ID], [col_CustomerID], [col_Name], [col_AnimalSpeciesID], [col_AnimalBreedID], [col_AnimalSexID], [col_AnimalColorID], [col_BirthDate], [col_BirthYear], [col_BirthMonth], [col_BirthDay], [col_RYear], [col_RYearId], [col_StatusID], [col_UserID], [col_RDate], [col_IsRemovedFromList], [col_IsVerifiedDB], [col_IsUsingPaymentByCustomerID]) VALUES
    (1, 1, N'Fido', 1, 1, 1, 1, '2019-04-12T00:00:00', 2019, 4, 12, N'24', 1, 1, 1, '2024-01-02T09:00:00', 0, 0, 0),
    (2, 1, N'Misse', 2, 3, 2, 2, '2020-06-01T00:00:00', 2020, 6, 1, N'24', 2, 1, 1, '2024-01-02T09:00:00', 0, 0, 0),
    (3, 2, N'Rex', 1, 2, 1, 1, '2017-09-30T00:00:00', 2017, 9, 30, N'24', 3, 1, 1, '2024-01-02T09:00:00', 0, 0, 0),
    (4, 3, N'Bella', 1, 1, 2, 2, '2021-02-14T00:00:00', 2021, 2, 14, N'24', 4, 1, 1, '2024-01-02T09:00:00', 0, 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_Animal] OFF
GO

-- appointments of Fido: one past, one to come
SET IDENTITY_INSERT [dbo].[tbl_RosterAppointments] ON
INSERT INTO [dbo].[tbl_RosterAppointments] ([col_ID], [col_Type], [col_StartDate], [col_EndDate], [col_Subject], [col_CustomerID], [col_AnimalID], [col_UserID], [col_CreatedByID], [col_LastUpdateDate], [col_Date], [col_Deleted], [col_AllDay], [col_Status], [col_Label], [col_AppointmentTypeID], [col_SmsIsSent]) VALUES
    (1, 0, '2024-03-01T10:00:00', '2024-03-01T10:30:00', N'Vaccination', 1, N'<Animals><Animal AnimalID="1"/></Animals>', 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0, 0, 0, 0, 0, 0),
    (2, 0, '2078-05-04T09:00:00', '2078-05-04T09:30:00', N'Kontroll', 1, N'<Animals><Animal AnimalID="1"/></Animals>', 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 0, 0, 0, 0, 0, 0)
SET IDENTITY_INSERT [dbo].[tbl_RosterAppointments] OFF
GO

-- medicine units
SET IDENTITY_INSERT [dbo].[tbl_MedicineUnit] ON
INSERT INTO [dbo].[tbl_MedicineUnit] ([col_ID], [col_MedicineUnit], [col_MedicineUnitTypeEnumID]) VALUES
    (1, N'mg', 0),
    (2, N'ml', 0)
SET IDENTITY_INSERT [dbo].[tbl_MedicineUnit] OFF
GO

-- the medicine of the patient record
SET IDENTITY_INSERT [dbo].[tbl_Medicine] ON
INSERT INTO [dbo].[tbl_Medicine] ([col_ID], [col_Medicine], [col_ShortName], [col_BillText], [col_DepartmentID], [col_IsMedicine], [col_IsVetMedicine], [col_IsLicensed], [col_IsAvailable], [col_Discontinued], [col_RDate], [col_UDate]) VALUES
    (1, N'Canaural', N'Canaural', N'Canaural', 1, 1, 1, 0, 1, 0, '2024-01-02T09:00:00', '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_Medicine] OFF
GO

-- its active substance
SET IDENTITY_INSERT [dbo].[tbl_MedicineSubstance] ON
INSERT INTO [dbo].[tbl_MedicineSubstance] ([col_ID], [col_SubstanceIdentity], [col_SubstanceName]) VALUES
    (1, N'PREDNISOLON', N'Prednisolon')
SET IDENTITY_INSERT [dbo].[tbl_MedicineSubstance] OFF
GO

-- strength of the substance
SET IDENTITY_INSERT [dbo].[tbl_MedicineSubstanceStrength] ON
INSERT INTO [dbo].[tbl_MedicineSubstanceStrength] ([col_ID], [col_MedicineSubstanceID], [col_Strength], [col_StrengthMedicineUnitID], [col_Naming], [col_NamingMedicineUnitID]) VALUES
    (1, 1, N'2.5', 1, N'1', 2)
SET IDENTITY_INSERT [dbo].[tbl_MedicineSubstanceStrength] OFF
GO

-- substance of the medicine
SET IDENTITY_INSERT [dbo].[tbl_MedicineMedicineSubstanceStrength] ON
INSERT INTO [dbo].[tbl_MedicineMedicineSubstanceStrength] ([col_ID], [col_MedicineID], [col_SubstanceOrder], [col_MedicineSubstanceStrengthID]) VALUES
    (1, 1, 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_MedicineMedicineSubstanceStrength] OFF
GO

-- a patient record of Fido
SET IDENTITY_INSERT [dbo].[tbl_Journal] ON
INSERT INTO [dbo].[tbl_Journal] ([col_ID], [col_AnimalID], [col_DepartmentID], [col_StatusID], [col_UserID], [col_ResponsibleUserID], [col_Date], [col_JournalNo], [col_JournalYear], [col_JournalPrefix], [col_RDate], [col_UDate]) VALUES
    (1, 1, 1, 1, 1, 1, '2024-03-01T10:00:00', 1, 2024, N'SD', '2024-01-02T09:00:00', '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_Journal] OFF
GO

-- its diagnosis
SET IDENTITY_INSERT [dbo].[tbl_JournalDiagnosis] ON
INSERT INTO [dbo].[tbl_JournalDiagnosis] ([col_ID], [col_JournalID], [col_ResponsibleUserID], [col_UserID], [col_Date], [col_DepartmentID], [col_SkilledDiagnosis], [col_RDate]) VALUES
    (1, 1, 1, 1, '2024-03-01T10:00:00', 1, N'Otitis externa', '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_JournalDiagnosis] OFF
GO

-- its medicine (col_CollectionJournalTypeEnumID = CollectionType.Journal_Medicine)
SET IDENTITY_INSERT [dbo].[tbl_JournalMedicine] ON
INSERT INTO [dbo].[tbl_JournalMedicine] ([col_ID], [col_JournalID], [col_ResponsibleUserID], [col_UserID], [col_Date], [col_DepartmentID], [col_MedicineName], [col_CollectionJournalTypeEnumID], [col_IsEdited], [col_IsPrescription], [col_IsLicensed], [col_CreatedByID], [col_RDate]) VALUES
    (1, 1, 1, 1, '2024-03-01T10:00:00', 1, N'Canaural', 12, 0, 0, 0, 1, '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_JournalMedicine] OFF
GO

-- the bill of that visit, paid in cash
SET IDENTITY_INSERT [dbo].[tbl_Bill] ON
INSERT INTO [dbo].[tbl_Bill] ([col_ID], [col_AccountClientID], [col_CustomerID], [col_ReceiptWrittenFromDepartmentID], [col_UserID], [col_AccountingDate], [col_BillNo], [col_BillPrefix], [col_BillYear], [col_BillStatusEnumID], [col_CreatedDate], [col_IsPrinted], [col_PayMethodEnumID], [col_AmountUnpaid], [col_AmountExclTax], [col_AmountInclTax]) VALUES
    (1, 1, 1, 1, 1, '2024-03-01T00:00:00', 1, N'TD', 2024, 0, '2024-01-02T09:00:00', 0, 50, 0, 280, 350)
SET IDENTITY_INSERT [dbo].[tbl_Bill] OFF
GO

-- its line for the medicine (col_CollectionTypeEnumID 12, col_RefID = the journal medicine)
SET IDENTITY_INSERT [dbo].[tbl_BillSub] ON
INSERT INTO [dbo].[tbl_BillSub] ([col_ID], [col_BillID], [col_AccountUserID], [col_DepartmentID], [col_UserID], [col_AccountName], [col_AccountNo], [col_AccountKeyEnumID], [col_Amount], [col_CollectionTypeEnumID], [col_RefID], [col_DebitCreditEnumID], [col_Event], [col_Text], [col_TaxRate], [col_RDate]) VALUES
    (1, 1, 1, 1, 1, N'Läkemedel', N'3010', 1, 280, 12, 1, 2, N'Canaural', N'Canaural', 25, '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_BillSub] OFF
GO

-- the receipt export (Main's export worker runs the AccountExport definitions): its queries select the bills after the lock
-- date up to the period's end; automated for the accounting client, switched off (ExportActive Aktiv switches it on)
INSERT INTO [dbo].[tbl_ExportDefinition] ([col_ID], [col_ExportName], [col_ExportType], [col_ExportCategory], [col_ExportKey], [col_AutomatedSettings], [col_PreExportSearchQuery], [col_ExportQuery]) VALUES
    (1, N'Receipts', N'Receipts', N'AccountExport', N'Receipts', N'',
     N'SELECT col_ID FROM dbo.tbl_Bill WHERE col_AccountingDate > @LockDate AND col_AccountingDate <= @To',
     N'SELECT col_ID, col_AccountClientID, col_BillPrefix, col_BillNo, col_AccountingDate, col_AmountExclTax, col_AmountInclTax FROM dbo.tbl_Bill WHERE col_AccountingDate > @LockDate AND col_AccountingDate <= @To')
INSERT INTO [dbo].[tbl_AccountClientAutomatedExportSettings] ([col_AccountClientID], [col_ExportDefinitionID], [col_Settings]) VALUES
    (1, 1, N'<Settings><ExportActive>Inaktiv</ExportActive></Settings>')
GO

-- a consent customers are asked for
SET IDENTITY_INSERT [dbo].[tbl_Consent] ON
INSERT INTO [dbo].[tbl_Consent] ([col_ID], [col_Type], [col_Title], [col_Content], [col_AcceptancePrompt], [col_CreatedDate], [col_ModifiedDate], [col_Active], [col_UserID]) VALUES
    (1, N'Marketing', N'Nyhetsbrev', N'Nyheter och erbjudanden från kliniken per e-post.', N'Jag vill få nyhetsbrevet.', '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_Consent] OFF
GO

-- the answer of the first customer
SET IDENTITY_INSERT [dbo].[tbl_CustomerConsent] ON
INSERT INTO [dbo].[tbl_CustomerConsent] ([col_ID], [col_CustomerID], [col_ConsentID], [col_ResponseType], [col_CreatedDate], [col_ModifiedDate], [col_UserID], [col_Type]) VALUES
    (1, 1, 1, 1, '2024-01-02T09:00:00', '2024-01-02T09:00:00', 1, 0)
SET IDENTITY_INSERT [dbo].[tbl_CustomerConsent] OFF
GO


-- the default medicines account (DevTypes.AccountKey.Medicines) a new medicine package's price journal is booked on
SET IDENTITY_INSERT [dbo].[tbl_Account] ON
INSERT INTO [dbo].[tbl_Account] ([col_ID], [col_IsDefaultAccount], [col_Name], [col_Number], [col_AccountKeyEnumID]) VALUES
    (1, 1, N'Läkemedel', N'3010', 2)
SET IDENTITY_INSERT [dbo].[tbl_Account] OFF
GO

-- kinds of stock movement (1 is the only one that brings stock in; 4 and 5 are what TorriTixDataContext.Inventory books a sale and a return on)
SET IDENTITY_INSERT [dbo].[tbl_InventoryMovementType] ON
INSERT INTO [dbo].[tbl_InventoryMovementType] ([col_ID], [col_Type], [col_UserID]) VALUES
    (1, N'Inköp', 1),
    (2, N'Förflyttning', 1),
    (3, N'Svinn', 1),
    (4, N'Försäljning', 1),
    (5, N'Retur', 1),
    (6, N'Uttag', 1),
    (7, N'Inkurans', 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryMovementType] OFF
GO

-- how an item's sales price is set (2: a fixed net price, see tbl_InventoryItem.GlobalSalesPriceWithoutTax)
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemPriceSettingMethod] ON
INSERT INTO [dbo].[tbl_InventoryItemPriceSettingMethod] ([col_ID], [col_PriceSettingMethod], [col_UserID]) VALUES
    (1, N'Påslag', 1),
    (2, N'Fast pris', 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemPriceSettingMethod] OFF
GO

-- one stock item in one warehouse
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemCategory] ON
INSERT INTO [dbo].[tbl_InventoryItemCategory] ([col_ID], [col_AccountingEntityID], [col_Name], [col_UserID]) VALUES
    (1, 1, N'Förbrukning', 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemCategory] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemGroup] ON
INSERT INTO [dbo].[tbl_InventoryItemGroup] ([col_ID], [col_CategoryID], [col_Name], [col_UserID]) VALUES
    (1, 1, N'Öronvård', 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryItemGroup] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryItem] ON
INSERT INTO [dbo].[tbl_InventoryItem] ([col_ID], [col_Name], [col_PartNo], [col_ItemGroupID], [col_IsPerishable], [col_IsPurchased], [col_IsAssembled], [col_IsSold], [col_MaxLevel], [col_MinLevel], [col_ReorderLevel], [col_Discontinued], [col_PriceSettingMethod], [col_UserID], [col_AccountingEntityID]) VALUES
    (1, N'Öronrengöring 100 ml', N'OR-100', 1, 0, 1, 0, 1, 40, 5, 10, 0, 1, 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryItem] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryWarehouse] ON
INSERT INTO [dbo].[tbl_InventoryWarehouse] ([col_ID], [col_Name], [col_Address], [col_UserID], [col_AccountingEntityID], [col_IsDefaultSaleStore], [col_IsDefaultReturnStore], [col_PostalCode]) VALUES
    (1, N'Lager', N'Storgatan 1', 1, 1, 1, 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryWarehouse] OFF
GO

-- the same item as a stock unit in a storage location the clinic may use, and the department's permission to move it
INSERT INTO [dbo].[tbl_MetricSystemUnit] ([col_ID], [col_MeasurementTypeID], [col_UserID]) VALUES
    (1, 1, 1)
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryUnit] ON
INSERT INTO [dbo].[tbl_InventoryUnit] ([col_ID], [col_Active], [col_BarCode], [col_Name], [col_UserID], [col_MetricSystemUnitID], [col_IsProcurablePacked], [col_IsPerishable], [col_TrackLevels], [col_AccountClientID]) VALUES
    (1, 1, N'7300000000017', N'Öronrengöring 100 ml', 1, 1, 0, 0, 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryUnit] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryLocation] ON
INSERT INTO [dbo].[tbl_InventoryLocation] ([col_ID], [col_Name], [col_Active], [col_IsStorage], [col_AccountClientID]) VALUES
    (1, N'Lager', 1, 1, 1)
UPDATE [dbo].[tbl_InventoryLocation] SET [col_TopLevelLocationID] = 1 WHERE [col_ID] = 1
SET IDENTITY_INSERT [dbo].[tbl_InventoryLocation] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_InventoryUnitLocalPermission] ON
INSERT INTO [dbo].[tbl_InventoryUnitLocalPermission] ([col_ID], [col_InventoryUnitID], [col_DepartmentID], [col_UserID], [col_Active], [col_InventoryStorageOutID], [col_InventoryStorageInID]) VALUES
    (1, 1, 1, 1, 1, 1, 1)
SET IDENTITY_INSERT [dbo].[tbl_InventoryUnitLocalPermission] OFF
GO
INSERT INTO [dbo].[tbl_InventoryClinicPermission] ([col_ID], [col_ClinicID], [col_LocationID], [col_Active]) VALUES
    (1, 1, 1, 1)
GO

-- VAT: one tax group at 25 % since 2020, and the accounts booked on it (the medicines account above, fees, and the VAT accounts
-- DevTypes.AccountKey.Fees = 14 / AddedTax = 27, the one medicine charges look up / VATLiabilities = 28, the one a price put on
-- a bill through tbl_BillSub looks up)
SET IDENTITY_INSERT [dbo].[tbl_TaxGroup] ON
INSERT INTO [dbo].[tbl_TaxGroup] ([col_ID], [col_UserID], [col_Name]) VALUES
    (1, 1, N'Moms 25 %')
SET IDENTITY_INSERT [dbo].[tbl_TaxGroup] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_TaxGroupPeriod] ON
INSERT INTO [dbo].[tbl_TaxGroupPeriod] ([col_ID], [col_TaxGroupID], [col_UserID], [col_Rate], [col_ValidFrom]) VALUES
    (1, 1, 1, 25, '2020-01-01T00:00:00')
SET IDENTITY_INSERT [dbo].[tbl_TaxGroupPeriod] OFF
GO
UPDATE [dbo].[tbl_Account] SET [col_TaxGroupID] = 1 WHERE [col_ID] = 1
GO
SET IDENTITY_INSERT [dbo].[tbl_Account] ON
INSERT INTO [dbo].[tbl_Account] ([col_ID], [col_TaxGroupID], [col_IsDefaultAccount], [col_Name], [col_Number], [col_AccountKeyEnumID]) VALUES
    (2, 1, 1, N'Arvoden', N'3020', 14),
    (3, 1, 1, N'Utgående moms', N'2610', 27),
    (4, 1, 1, N'Momsskuld', N'2650', 28)
SET IDENTITY_INSERT [dbo].[tbl_Account] OFF
GO

-- the price of Canaural: 8 per ml for the medicine and 40 in fee (accounts 1 and 2), and its 15 ml package priced by volume
-- (DevTypes.PriceUnit.Volume = 511) from that price
SET IDENTITY_INSERT [dbo].[tbl_PriceJournal] ON
INSERT INTO [dbo].[tbl_PriceJournal] ([col_ID], [col_AccountIDFee], [col_AccountIDMedicine], [col_DepartmentID], [col_UserID], [col_PriceText], [col_BillText], [col_PriceCode], [col_PriceMedicine], [col_PriceFee], [col_RDate]) VALUES
    (1, 2, 1, 1, 1, N'Canaural', N'Canaural örondroppar', N'L100', 8, 40, '2024-01-02T09:00:00')
SET IDENTITY_INSERT [dbo].[tbl_PriceJournal] OFF
GO
SET IDENTITY_INSERT [dbo].[tbl_MedicinePackage] ON
INSERT INTO [dbo].[tbl_MedicinePackage] ([col_ID], [col_UserID], [col_MedicineID], [col_PackageSize], [col_PriceUnitEnumID], [col_ProductNumber], [col_MedicineUnitID], [col_PriceJournalID], [col_IsImported], [col_IsDivisible], [col_PackageBrandIdentity], [col_MedicinePackage]) VALUES
    (1, 1, 1, 15, 511, N'012345', 2, 1, 0, 1, N'20040101100015', N'15 ml')
SET IDENTITY_INSERT [dbo].[tbl_MedicinePackage] OFF
GO

-- kinds of withdrawal period (col_ID = DevTypes.MedicineWithdrawalPeriodType)
SET IDENTITY_INSERT [dbo].[tbl_MedicineWithdrawalPeriodType] ON
INSERT INTO [dbo].[tbl_MedicineWithdrawalPeriodType] ([col_ID], [col_UserID], [col_WithdrawalPeriodTypeDescription]) VALUES
    (0, 1, N'Slakt'),
    (1, 1, N'Mjölk'),
    (2, 1, N'Ägg och andra produkter'),
    (3, 1, N'Tävling'),
    (4, 1, N'Övrigt')
SET IDENTITY_INSERT [dbo].[tbl_MedicineWithdrawalPeriodType] OFF
GO

-- contact log: Karin Andersson's SMS (col_ContactTypeID a tbl_ContactType row, as CustomerForm's log reads it) and a call to
-- the address Agria (col_ContactTypeID an enum value ContactTypeForLog, as the address log reads it)
INSERT INTO [dbo].[tbl_CustomerContactLog] ([col_CustomerID], [col_AnimalID], [col_UserID], [col_RDate], [col_ContactTypeID], [col_ContactValue], [col_Subject], [col_Text], [col_ResponsibleUserID]) VALUES
    (1, 1, 1, '2024-03-01T10:00:00', 2, N'+46701234567', N'Påminnelse', N'Dags för vaccination av Fido.', 1),
    (4, NULL, 1, '2024-03-02T14:30:00', 60, N'+4687370000', N'Skadeanmälan', N'Frågade om en skadeanmälan.', 1)
GO
