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
