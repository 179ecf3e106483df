-- Stand-in company data for the PostgreSQL stand-in database that the example and the tests read.
INSERT INTO adcompany VALUES ('  Contoso Traders  ', ' ES-1001 ');
INSERT INTO adusers VALUES ('admin', 'BENJO', 'Administrator', 'S');
INSERT INTO adusers VALUES ('o''neil', 'PQFO', 'Pat O''Neil', NULL);
INSERT INTO adconfig VALUES (1, 'CURRENCY', 'PKR');
INSERT INTO adconfig VALUES (2, 'CURRENCY', 'USD');
