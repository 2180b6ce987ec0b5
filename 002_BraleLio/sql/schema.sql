-- The project's database schema (T-SQL, plainest working form): the tables, dictionary rows,
-- settings and stored procedures that 004_BrileRio and 002_BraleLio read and write.

-- Settings read by Regsettings.GetConfigSettings: one row per setting, one value per user (userId 1 = global).
CREATE TABLE web_settings (
    wsId int NOT NULL PRIMARY KEY,
    wsName nvarchar(100) NOT NULL,
    wsConfigName nvarchar(100) NOT NULL,
    wsUserSpecific int NOT NULL DEFAULT 0,
    wsOrder int NOT NULL DEFAULT 0
);
CREATE TABLE web_user_settings (
    wusId int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    wsId int NOT NULL,
    userId int NOT NULL,
    value nvarchar(4000) NULL
);
-- Seed settings: cultureLCID is global (wsUserSpecific 0, userId 1); useNormalDotMStyles is per user,
-- with the default of userId 1 and an own value of user 7.
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (1, 'cultureLCID', 'cultureLCID', 0, 1);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (2, 'useNormalDotMStyles', 'useNormalDotMStyles', 1, 2);
INSERT INTO web_user_settings (wsId, userId, value) VALUES (1, 1, 'nl-BE|2067');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (2, 1, 'false');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (2, 7, 'true');
-- The custom number format docMerger's constructor puts on the thread culture (global settings).
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (3, 'useCustomCultureForAmountInput', 'useCustomCultureForAmountInput', 0, 3);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (4, 'customCultureDecimalSeparator', 'customCultureDecimalSeparator', 0, 4);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (5, 'customCultureGroupSeparator', 'customCultureGroupSeparator', 0, 5);
INSERT INTO web_settings (wsId, wsName, wsConfigName, wsUserSpecific, wsOrder) VALUES (6, 'customCultureCurrencySymbol', 'customCultureCurrencySymbol', 0, 6);
INSERT INTO web_user_settings (wsId, userId, value) VALUES (3, 1, 'true');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (4, 1, ',');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (5, 1, '.');
INSERT INTO web_user_settings (wsId, userId, value) VALUES (6, 1, 'EUR');
