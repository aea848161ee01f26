-- The server's inventory database (Netwatch.mdb beside the program). The OleDb stand-in
-- (stubs/OleDb) creates the file from this script where it is missing. Column orders are the
-- ones the forms' readers index and the positional inserts fill.
CREATE TABLE AllComp (DomainName TEXT, ComputerName TEXT, IPAddress TEXT);
CREATE TABLE Inventory (DomainName TEXT, ComputerName TEXT, GroupName TEXT, InformationName TEXT, InformationValue TEXT);
CREATE TABLE InstalledSoftware (DomainName TEXT, ComputerName TEXT, Description TEXT, Company TEXT, FolderName TEXT, Version TEXT, FileName TEXT);
CREATE TABLE Process (DomainName TEXT, ComputerName TEXT, ProcessName TEXT, CpuUsed TEXT, MemoryUsed TEXT, Application TEXT);
