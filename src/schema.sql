-- Tables the assets register reads, for an empty year tag (DLLModule.sYearTag = "").
-- Branch codes are single characters, digits or letters; amounts are positive, with drcrsign 1 for debit, -1 for credit.

create table branches (
  brancode char(1) not null primary key,
  brandesc varchar(50) not null
);

create table glaccts (
  brancode char(1) not null,
  acctcode varchar(20) not null,
  acctdesc varchar(100) not null,
  acctgroup varchar(20) not null,
  primary key (brancode, acctcode)
);

create table glmast (
  brancode char(1) not null,
  vochtype varchar(10) not null,
  vochno int not null,
  primary key (brancode, vochtype, vochno)
);

create table gltran (
  brancode char(1) not null,
  vochdate date not null,
  acctcode varchar(20) not null,
  amount decimal(18,4) not null,
  drcrsign int not null,
  iscancel int null
);

create table gltranlink (
  brancode char(1) not null,
  vochtype varchar(10) not null,
  vochno int not null,
  vochdate date not null,
  dracctcode varchar(20) not null,
  dramount decimal(18,4) not null,
  cracctcode varchar(20) not null,
  cramount decimal(18,4) not null,
  iscancel int null
);
