-- Schema and sample data for the SQL Server stand-in, loaded into PostgreSQL by stubs/start: the
-- tables that WebUploader reads and writes, GETDATE() and YEAR() as SQL Server has them, and the
-- fleet web server stand-in's uploads table. The GPS rows are pending and from the last two days.
CREATE FUNCTION GETDATE() RETURNS timestamp AS 'SELECT LOCALTIMESTAMP(3)' LANGUAGE sql;
CREATE FUNCTION YEAR(timestamp) RETURNS integer AS 'SELECT EXTRACT(YEAR FROM $1)::integer' LANGUAGE sql;

CREATE TABLE GPSUser (ID integer PRIMARY KEY, UserName varchar(50));
CREATE TABLE Cars (ID integer PRIMARY KEY, PlateNumber varchar(20), OwnerCode integer, PhoneNumber varchar(20), UserType integer);
CREATE TABLE GPS (ID integer PRIMARY KEY, CarID integer, GPSTime timestamp(3), Latitude float, Longitude float, Speed float,
    Power integer, Acc integer, Door integer, CityID integer, BarangayID integer, StreetID integer, WebUploaded integer);
CREATE TABLE logSystem (logName varchar(50), logDate timestamp(3));
CREATE TABLE uploads (id integer PRIMARY KEY, deviceid text, gpstime text, lat text, lng text, speed text, power text,
    engine text, streetid text, barangayid text, cityid text);

INSERT INTO GPSUser VALUES (1, 'jdelacruz'), (2, 'msantos');
INSERT INTO Cars VALUES (1, 'ABC 1234', 1, '09170000001', 1), (2, 'XYZ 5678', 2, '09170000002', 1),
    (3, 'DEF 9012', 2, '09170000003', 1), (4, 'TRK 0001', 1, '09170000004', 2);
INSERT INTO logSystem VALUES ('WEBUPLOADER', NULL);
INSERT INTO GPS VALUES
    (86801, 1, LOCALTIMESTAMP(0) - interval '90 minutes', 14.5995, 120.9842, 42.5, 12, 1, 0, 1, 10, 100, NULL),
    (86802, 2, LOCALTIMESTAMP(0) - interval '80 minutes', 14.6042, 120.9822, 30, 12, 1, 0, 1, 11, 101, NULL),
    (86803, 3, LOCALTIMESTAMP(0) - interval '70 minutes', 14.5547, 121.0244, 0, 12, 0, 1, 2, 20, 200, NULL),
    (86804, 1, LOCALTIMESTAMP(0) - interval '60 minutes', 14.6001, 120.9850, 55, 12, 1, 0, 1, 10, 102, NULL),
    (86805, 2, LOCALTIMESTAMP(0) - interval '50 minutes', 14.6050, 120.9830, 12, 12, 1, 0, 1, 11, 103, NULL),
    (86806, 3, LOCALTIMESTAMP(0) - interval '40 minutes', 14.5550, 121.0250, 25, 12, 1, 0, 2, 20, 201, NULL),
    (86807, 4, LOCALTIMESTAMP(0) - interval '30 minutes', 14.5800, 121.0000, 60, 24, 1, 0, 3, 30, 300, NULL);
