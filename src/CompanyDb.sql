-- The company database's tables, as far as DLLModule and CommModule read them.
CREATE TABLE adcompany (
    compname     varchar(100),
    esolutionsid varchar(50)
);
CREATE TABLE adusers (
    userid     varchar(20) PRIMARY KEY,
    userencpwd varchar(50),
    username   varchar(100),
    usertype   varchar(1)
);
CREATE TABLE adconfig (
    brancode  integer,
    propname  varchar(50),
    propvalue varchar(200)
);
