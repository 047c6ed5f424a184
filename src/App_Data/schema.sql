CREATE TABLE IF NOT EXISTS MemberGroup (
  MemberGroupID INT NOT NULL PRIMARY KEY,
  MemberGroupCode VARCHAR(20),
  MemberGroupName VARCHAR(100)
);

CREATE TABLE IF NOT EXISTS iNetLogaConfig (
  ConfigID INT NOT NULL PRIMARY KEY,
  WebService_URL VARCHAR(255),
  WebService_UserName VARCHAR(100),
  WebService_Password VARCHAR(100),
  LogaCardID VARCHAR(50),
  DefaultAddMemberGroupID INT
);
