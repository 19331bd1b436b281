-- The host products' own tables (invoice head, lines, VAT summary, partners) with a few example
-- invoices. Head and partner ids are given per product (SG 1xx, MP 2xx, KH 3xx, CX 4xx) so that
-- the module's OnlineInvoice.SzamlaId stays unambiguous with all four products in one database.
-- Tipus/tipus/TypeId: 0 normal, 1 modify, 2 storno. The examples suit a VAT limit of 100 (x1000 HUF)
-- and a MonitoringStartDate before March 2025. SG and MP keep a private buyer's tax number as ''
-- (the module reads theirs without a null check), KH and CX as NULL.

-- SG: Signalmik
CREATE TABLE sg_partner (
    id INT NOT NULL PRIMARY KEY,
    nev NVARCHAR(100) NOT NULL,
    adoszam NVARCHAR(20) NULL,
    cim NVARCHAR(200) NULL,
    irszam NVARCHAR(10) NOT NULL,
    varos NVARCHAR(50) NOT NULL,
    kozterulet NVARCHAR(100) NOT NULL,
    kozteruletjelleg NVARCHAR(20) NULL,
    hazsam NVARCHAR(20) NULL,
    epulet NVARCHAR(20) NULL,
    lepcsohaz NVARCHAR(20) NULL,
    emelet NVARCHAR(20) NULL,
    ajto NVARCHAR(20) NULL
);

CREATE TABLE sg_szamla (
    id INT NOT NULL PRIMARY KEY,
    AvatarId INT NOT NULL,
    szamlaszam NVARCHAR(30) NOT NULL,
    tipus INT NOT NULL,
    vevoid INT NOT NULL,
    szallitoid INT NOT NULL,
    bankszla NVARCHAR(40) NULL,
    kiallitva DATETIME NOT NULL,
    teljesitve DATETIME NOT NULL,
    fizhi DATETIME NOT NULL,
    netto DECIMAL(18,2) NOT NULL,
    afa DECIMAL(18,2) NOT NULL,
    brutto DECIMAL(18,2) NOT NULL,
    eredetiszamlaszam NVARCHAR(30) NULL,
    OnlineInvoiveId INT NULL,
    eredetitetelszam INT NOT NULL DEFAULT 0
);

CREATE TABLE sg_szamlatetel (
    id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    szamlaid INT NOT NULL,
    szjszam NVARCHAR(20) NULL,
    szj NVARCHAR(10) NULL,
    megnevezes NVARCHAR(200) NOT NULL,
    mennyiseg DECIMAL(18,3) NOT NULL,
    megys NVARCHAR(20) NOT NULL,
    egysegar DECIMAL(18,2) NOT NULL,
    netto DECIMAL(18,2) NOT NULL,
    afakulcs DECIMAL(5,2) NOT NULL,
    afa DECIMAL(18,2) NOT NULL,
    brutto DECIMAL(18,2) NOT NULL
);

CREATE TABLE sg_szamlaafa (
    id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    szamlaid INT NOT NULL,
    szlanev NVARCHAR(20) NOT NULL,
    afakulcs DECIMAL(5,2) NOT NULL,
    netto DECIMAL(18,2) NOT NULL,
    afa DECIMAL(18,2) NOT NULL
);

-- MP: Medi(phon)
CREATE TABLE MP_Partner (
    Id INT NOT NULL PRIMARY KEY,
    Nev NVARCHAR(100) NOT NULL,
    Adoszam NVARCHAR(20) NULL,
    Cim NVARCHAR(200) NULL,
    Irszam NVARCHAR(10) NOT NULL,
    Varos NVARCHAR(50) NOT NULL,
    Kozterulet NVARCHAR(100) NOT NULL,
    KozteruletJelleg NVARCHAR(20) NULL,
    Hazsam NVARCHAR(20) NULL,
    Epulet NVARCHAR(20) NULL,
    Lepcsohaz NVARCHAR(20) NULL,
    Emelet NVARCHAR(20) NULL,
    Ajto NVARCHAR(20) NULL
);

CREATE TABLE MP_Szamla (
    Id INT NOT NULL PRIMARY KEY,
    AvatarId INT NOT NULL,
    Szamlaszam NVARCHAR(30) NOT NULL,
    Tipus INT NOT NULL,
    VevoId INT NOT NULL,
    SzallitoId INT NOT NULL,
    Bankszamla NVARCHAR(40) NULL,
    Kiallitva DATETIME NOT NULL,
    Teljesitve DATETIME NOT NULL,
    Fizhi DATETIME NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL,
    Brutto DECIMAL(18,2) NOT NULL,
    EredetiSzamlaszam NVARCHAR(30) NULL,
    OnlineInvoiveId INT NULL,
    EredetiTetelszam INT NOT NULL DEFAULT 0
);

CREATE TABLE MP_SzamlaTetel (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    SzjSzam NVARCHAR(20) NULL,
    SzJ NVARCHAR(10) NULL,
    Megnevezes NVARCHAR(200) NOT NULL,
    Mennyiseg DECIMAL(18,3) NOT NULL,
    Megys NVARCHAR(20) NOT NULL,
    Egysegar DECIMAL(18,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL,
    Brutto DECIMAL(18,2) NOT NULL
);

CREATE TABLE MP_SzamlaAfa (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL
);

-- KH: Khalas
CREATE TABLE KH_Partner (
    Id INT NOT NULL PRIMARY KEY,
    Nev NVARCHAR(100) NOT NULL,
    Adoszam NVARCHAR(20) NULL,
    Cim NVARCHAR(200) NULL,
    Irszam NVARCHAR(10) NOT NULL,
    Varos NVARCHAR(50) NOT NULL,
    Kozterulet NVARCHAR(100) NOT NULL,
    KozteruletJelleg NVARCHAR(20) NULL,
    Hazszam NVARCHAR(20) NULL,
    Epulet NVARCHAR(20) NULL,
    Lepcsohaz NVARCHAR(20) NULL,
    Emelet NVARCHAR(20) NULL,
    Ajto NVARCHAR(20) NULL
);

CREATE TABLE KH_Szamla (
    Id INT NOT NULL PRIMARY KEY,
    AvatarId INT NOT NULL,
    Szamlaszam NVARCHAR(30) NOT NULL,
    Tipus INT NOT NULL,
    VevoId INT NOT NULL,
    SzallitoId INT NOT NULL,
    MegbizotttSzallito BIT NOT NULL DEFAULT 0,
    Bankszamla NVARCHAR(40) NOT NULL,
    Kiallitva DATETIME NOT NULL,
    Teljesitve DATETIME NOT NULL,
    Fizhi DATETIME NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL,
    Brutto DECIMAL(18,2) NOT NULL,
    EredetiSzamlaszam NVARCHAR(30) NULL,
    OnlineInvoiveId INT NULL,
    EredetiTetelszam INT NOT NULL DEFAULT 0
);

CREATE TABLE KH_SzamlaTetel (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    SzjSzam NVARCHAR(20) NULL,
    SzJ NVARCHAR(10) NULL,
    Megnevezes NVARCHAR(200) NOT NULL,
    Mennyiseg DECIMAL(18,3) NOT NULL,
    Megys NVARCHAR(20) NOT NULL,
    Egysegar DECIMAL(18,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL,
    Brutto DECIMAL(18,2) NOT NULL
);

CREATE TABLE KH_SzamlaAfa (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL
);

-- CX: Lorlalia (head in foreign currency, VAT may be missing)
CREATE TABLE CX_Partner (
    Id INT NOT NULL PRIMARY KEY,
    Nev NVARCHAR(100) NOT NULL,
    Adoszam NVARCHAR(20) NULL,
    Cim NVARCHAR(200) NULL,
    Irszam NVARCHAR(10) NOT NULL,
    Varos NVARCHAR(50) NOT NULL,
    Kozterulet NVARCHAR(100) NOT NULL,
    KozteruletJelleg NVARCHAR(20) NULL,
    Hazszam NVARCHAR(20) NULL,
    Epulet NVARCHAR(20) NULL,
    Lepcsohaz NVARCHAR(20) NULL,
    Emelet NVARCHAR(20) NULL,
    Ajto NVARCHAR(20) NULL
);

CREATE TABLE CX_Szamla (
    Id INT NOT NULL PRIMARY KEY,
    AvatarId INT NOT NULL,
    VoucherNum NVARCHAR(30) NOT NULL,
    TypeId INT NOT NULL,
    VevoId INT NOT NULL,
    SzallitoId INT NOT NULL,
    Bankszamla NVARCHAR(40) NOT NULL,
    InvoiceDate DATETIME NOT NULL,
    Teljesitve DATETIME NOT NULL,
    Fizhi DATETIME NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NULL,
    Brutto DECIMAL(18,2) NOT NULL,
    CurrencyId NVARCHAR(3) NOT NULL,
    CurrencyRate DECIMAL(18,4) NOT NULL,
    EredetiSzamlaszam NVARCHAR(30) NULL,
    OnlineInvoiveId INT NULL,
    EredetiTetelszam INT NOT NULL DEFAULT 0
);

CREATE TABLE CX_SzamlaTetel (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    SzjSzam NVARCHAR(20) NULL,
    SzJ NVARCHAR(10) NULL,
    Megnevezes NVARCHAR(200) NOT NULL,
    Mennyiseg DECIMAL(18,3) NOT NULL,
    Megys NVARCHAR(20) NOT NULL,
    Egysegar DECIMAL(18,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL,
    Brutto DECIMAL(18,2) NOT NULL
);

CREATE TABLE CX_SzamlaAfa (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SzamlaId INT NOT NULL,
    Afakulcs DECIMAL(5,2) NOT NULL,
    Netto DECIMAL(18,2) NOT NULL,
    Afa DECIMAL(18,2) NOT NULL
);

-- Partners: x01 the seller (the taxpayer of the settings), x02 a buyer the service knows, x03-x05
-- buyers with tax numbers it does not know, x06 a private buyer (no tax number).
INSERT INTO sg_partner (id, nev, adoszam, cim, irszam, varos, kozterulet, kozteruletjelleg, hazsam, epulet, lepcsohaz, emelet, ajto) VALUES
(101, 'Minta Szolgáltató Kft.', '12345678-2-41', '1051 Budapest, Fő utca 1.', '1051', 'Budapest', 'Fő', 'utca', '1', NULL, NULL, NULL, NULL),
(102, 'Vevő Bt.', '87654321-2-13', '2000 Szentendre, Duna korzó 12.', '2000', 'Szentendre', 'Duna', 'korzó', '12', NULL, NULL, NULL, NULL),
(103, 'Alfa Kereskedelmi Kft.', '24680132-2-42', '1052 Budapest, Váci utca 12. 2/5', '1052', 'Budapest', 'Váci', 'utca', '12', NULL, NULL, '2', '5'),
(104, 'Bükk Építő Zrt.', '11223346-2-05', '3300 Eger, Dobó tér 3. B ép. 1. lh.', '3300', 'Eger', 'Dobó', 'tér', '3', 'B', '1', NULL, NULL),
(105, 'Delta Szerviz Kft.', '27182810-2-43', '1119 Budapest, Fehérvári út 80.', '1119', 'Budapest', 'Fehérvári', 'út', '80', NULL, NULL, NULL, NULL),
(106, 'Kovács János', '', '6720 Szeged, Kárász utca 6.', '6720', 'Szeged', 'Kárász', NULL, '6', NULL, NULL, NULL, NULL);

INSERT INTO MP_Partner (Id, Nev, Adoszam, Cim, Irszam, Varos, Kozterulet, KozteruletJelleg, Hazsam, Epulet, Lepcsohaz, Emelet, Ajto) VALUES
(201, 'Minta Szolgáltató Kft.', '12345678-2-41', '1051 Budapest, Fő utca 1.', '1051', 'Budapest', 'Fő', 'utca', '1', NULL, NULL, NULL, NULL),
(202, 'Vevő Bt.', '87654321-2-13', '2000 Szentendre, Duna korzó 12.', '2000', 'Szentendre', 'Duna', 'korzó', '12', NULL, NULL, NULL, NULL),
(203, 'Alfa Kereskedelmi Kft.', '24680132-2-42', '1052 Budapest, Váci utca 12. 2/5', '1052', 'Budapest', 'Váci', 'utca', '12', NULL, NULL, '2', '5'),
(204, 'Bükk Építő Zrt.', '11223346-2-05', '3300 Eger, Dobó tér 3. B ép. 1. lh.', '3300', 'Eger', 'Dobó', 'tér', '3', 'B', '1', NULL, NULL),
(205, 'Delta Szerviz Kft.', '27182810-2-43', '1119 Budapest, Fehérvári út 80.', '1119', 'Budapest', 'Fehérvári', 'út', '80', NULL, NULL, NULL, NULL),
(206, 'Kovács János', '', '6720 Szeged, Kárász utca 6.', '6720', 'Szeged', 'Kárász', NULL, '6', NULL, NULL, NULL, NULL);

INSERT INTO KH_Partner (Id, Nev, Adoszam, Cim, Irszam, Varos, Kozterulet, KozteruletJelleg, Hazszam, Epulet, Lepcsohaz, Emelet, Ajto) VALUES
(301, 'Minta Szolgáltató Kft.', '12345678-2-41', '1051 Budapest, Fő utca 1.', '1051', 'Budapest', 'Fő', 'utca', '1', NULL, NULL, NULL, NULL),
(302, 'Vevő Bt.', '87654321-2-13', '2000 Szentendre, Duna korzó 12.', '2000', 'Szentendre', 'Duna', 'korzó', '12', NULL, NULL, NULL, NULL),
(303, 'Alfa Kereskedelmi Kft.', '24680132-2-42', '1052 Budapest, Váci utca 12. 2/5', '1052', 'Budapest', 'Váci', 'utca', '12', NULL, NULL, '2', '5'),
(304, 'Bükk Építő Zrt.', '11223346-2-05', '3300 Eger, Dobó tér 3. B ép. 1. lh.', '3300', 'Eger', 'Dobó', 'tér', '3', 'B', '1', NULL, NULL),
(305, 'Delta Szerviz Kft.', '27182810-2-43', '1119 Budapest, Fehérvári út 80.', '1119', 'Budapest', 'Fehérvári', 'út', '80', NULL, NULL, NULL, NULL),
(306, 'Kovács János', NULL, '6720 Szeged, Kárász utca 6.', '6720', 'Szeged', 'Kárász', NULL, '6', NULL, NULL, NULL, NULL);

INSERT INTO CX_Partner (Id, Nev, Adoszam, Cim, Irszam, Varos, Kozterulet, KozteruletJelleg, Hazszam, Epulet, Lepcsohaz, Emelet, Ajto) VALUES
(401, 'Minta Szolgáltató Kft.', '12345678-2-41', '1051 Budapest, Fő utca 1.', '1051', 'Budapest', 'Fő', 'utca', '1', NULL, NULL, NULL, NULL),
(402, 'Vevő Bt.', '87654321-2-13', '2000 Szentendre, Duna korzó 12.', '2000', 'Szentendre', 'Duna', 'korzó', '12', NULL, NULL, NULL, NULL),
(403, 'Alfa Kereskedelmi Kft.', '24680132-2-42', '1052 Budapest, Váci utca 12. 2/5', '1052', 'Budapest', 'Váci', 'utca', '12', NULL, NULL, '2', '5'),
(404, 'Bükk Építő Zrt.', '11223346-2-05', '3300 Eger, Dobó tér 3. B ép. 1. lh.', '3300', 'Eger', 'Dobó', 'tér', '3', 'B', '1', NULL, NULL),
(405, 'Delta Szerviz Kft.', '27182810-2-43', '1119 Budapest, Fehérvári út 80.', '1119', 'Budapest', 'Fehérvári', 'út', '80', NULL, NULL, NULL, NULL),
(406, 'Kovács János', NULL, '6720 Szeged, Kárász utca 6.', '6720', 'Szeged', 'Kárász', NULL, '6', NULL, NULL, NULL, NULL);

-- Invoices: x01 over the VAT limit, x02 under it, x03 over it to a buyer the service does not
-- know, x04 the storno of x01, x05 over it to a private buyer.
INSERT INTO sg_szamla (id, AvatarId, szamlaszam, tipus, vevoid, szallitoid, bankszla, kiallitva, teljesitve, fizhi, netto, afa, brutto, eredetiszamlaszam, OnlineInvoiveId, eredetitetelszam) VALUES
(101, 1, 'SG-2025/0001', 0, 102, 101, '11700024-20012345-00000000', '2025-03-03 00:00:00', '2025-03-03 00:00:00', '2025-03-11 00:00:00', 1000000, 204000, 1204000, NULL, NULL, 0),
(102, 1, 'SG-2025/0002', 0, 103, 101, NULL, '2025-03-04 00:00:00', '2025-03-04 00:00:00', '2025-03-12 00:00:00', 100000, 27000, 127000, NULL, NULL, 0),
(103, 2, 'SG-2025/0003', 0, 105, 101, '11700024-20012345-00000000', '2025-03-05 00:00:00', '2025-03-05 00:00:00', '2025-03-13 00:00:00', 650000, 162000, 812000, NULL, NULL, 0),
(104, 2, 'SG-2025/0004', 2, 102, 101, '11700024-20012345-00000000', '2025-03-10 00:00:00', '2025-03-10 00:00:00', '2025-03-10 00:00:00', -1000000, -204000, -1204000, 'SG-2025/0001', NULL, 3),
(105, 1, 'SG-2025/0005', 0, 106, 101, NULL, '2025-03-12 00:00:00', '2025-03-12 00:00:00', '2025-03-20 00:00:00', 500000, 135000, 635000, NULL, NULL, 0);

INSERT INTO sg_szamlatetel (szamlaid, szjszam, szj, megnevezes, mennyiseg, megys, egysegar, netto, afakulcs, afa, brutto) VALUES
(101, '8471.30', 'vtsz', 'Hordozható számítógép', 2, 'PIECE', 350000, 700000, 27, 189000, 889000),
(101, '4901', 'vtsz', 'Szakkönyv', 10, 'PIECE', 30000, 300000, 5, 15000, 315000),
(101, NULL, NULL, 'Telepítés (kiszállás)', 1, 'alkalom', 0, 0, 27, 0, 0),
(102, '62.02', 'teszor', 'Informatikai tanácsadás', 4, 'HOUR', 25000, 100000, 27, 27000, 127000),
(103, '8528.72', 'vtsz', 'Monitor', 20, 'db', 30000, 600000, 27, 162000, 762000),
(103, NULL, NULL, 'Szállítás (közösségen kívül)', 1, 'db', 50000, 50000, 0, 0, 50000),
(104, '8471.30', 'vtsz', 'Hordozható számítógép', -2, 'PIECE', 350000, -700000, 27, -189000, -889000),
(104, '4901', 'vtsz', 'Szakkönyv', -10, 'PIECE', 30000, -300000, 5, -15000, -315000),
(105, '9403.30', 'vtsz', 'Irodabútor', 5, 'PIECE', 100000, 500000, 27, 135000, 635000);

INSERT INTO sg_szamlaafa (szamlaid, szlanev, afakulcs, netto, afa) VALUES
(101, '27%', 27, 700000, 189000),
(101, '5%', 5, 300000, 15000),
(102, '27%', 27, 100000, 27000),
(103, '27%', 27, 600000, 162000),
(103, '0% AAM', 0, 50000, 0),
(104, '27%', 27, -700000, -189000),
(104, '5%', 5, -300000, -15000),
(105, '27%', 27, 500000, 135000);

INSERT INTO MP_Szamla (Id, AvatarId, Szamlaszam, Tipus, VevoId, SzallitoId, Bankszamla, Kiallitva, Teljesitve, Fizhi, Netto, Afa, Brutto, EredetiSzamlaszam, OnlineInvoiveId, EredetiTetelszam) VALUES
(201, 1, 'MP-2025/0001', 0, 202, 201, '11700024-20012345-00000000', '2025-03-03 00:00:00', '2025-03-03 00:00:00', '2025-03-11 00:00:00', 1000000, 270000, 1270000, NULL, NULL, 0),
(202, 1, 'MP-2025/0002', 0, 203, 201, NULL, '2025-03-04 00:00:00', '2025-03-04 00:00:00', '2025-03-12 00:00:00', 100000, 27000, 127000, NULL, NULL, 0),
(203, 2, 'MP-2025/0003', 0, 205, 201, '11700024-20012345-00000000', '2025-03-05 00:00:00', '2025-03-05 00:00:00', '2025-03-13 00:00:00', 600000, 162000, 762000, NULL, NULL, 0),
(204, 2, 'MP-2025/0004', 2, 202, 201, '11700024-20012345-00000000', '2025-03-10 00:00:00', '2025-03-10 00:00:00', '2025-03-10 00:00:00', -1000000, -270000, -1270000, 'MP-2025/0001', NULL, 1),
(205, 1, 'MP-2025/0005', 0, 206, 201, NULL, '2025-03-12 00:00:00', '2025-03-12 00:00:00', '2025-03-20 00:00:00', 500000, 135000, 635000, NULL, NULL, 0);

INSERT INTO MP_SzamlaTetel (SzamlaId, SzjSzam, SzJ, Megnevezes, Mennyiseg, Megys, Egysegar, Netto, Afakulcs, Afa, Brutto) VALUES
(201, '9018.19', 'vtsz', 'EKG készülék', 1, 'PIECE', 1000000, 1000000, 27, 270000, 1270000),
(202, '33.13', 'teszor', 'Készülék karbantartás', 4, 'HOUR', 25000, 100000, 27, 27000, 127000),
(203, '9018.90', 'vtsz', 'Vérnyomásmérő', 30, 'db', 20000, 600000, 27, 162000, 762000),
(204, '9018.19', 'vtsz', 'EKG készülék', -1, 'PIECE', 1000000, -1000000, 27, -270000, -1270000),
(205, '9402.90', 'vtsz', 'Vizsgálóágy', 2, 'PIECE', 250000, 500000, 27, 135000, 635000);

INSERT INTO MP_SzamlaAfa (SzamlaId, Afakulcs, Netto, Afa) VALUES
(201, 27, 1000000, 270000),
(202, 27, 100000, 27000),
(203, 27, 600000, 162000),
(204, 27, -1000000, -270000),
(205, 27, 500000, 135000);

INSERT INTO KH_Szamla (Id, AvatarId, Szamlaszam, Tipus, VevoId, SzallitoId, MegbizotttSzallito, Bankszamla, Kiallitva, Teljesitve, Fizhi, Netto, Afa, Brutto, EredetiSzamlaszam, OnlineInvoiveId, EredetiTetelszam) VALUES
(301, 1, 'KH-2025/0001', 0, 302, 301, 0, '11700024-20012345-00000000', '2025-03-03 00:00:00', '2025-03-03 00:00:00', '2025-03-11 00:00:00', 1000000, 270000, 1270000, NULL, NULL, 0),
(302, 1, 'KH-2025/0002', 0, 303, 301, 0, '11700024-20012345-00000000', '2025-03-04 00:00:00', '2025-03-04 00:00:00', '2025-03-12 00:00:00', 100000, 27000, 127000, NULL, NULL, 0),
(303, 2, 'KH-2025/0003', 0, 305, 301, 1, '11700024-20012345-00000000', '2025-03-05 00:00:00', '2025-03-05 00:00:00', '2025-03-13 00:00:00', 600000, 162000, 762000, NULL, NULL, 0),
(304, 2, 'KH-2025/0004', 2, 302, 301, 0, '11700024-20012345-00000000', '2025-03-10 00:00:00', '2025-03-10 00:00:00', '2025-03-10 00:00:00', -1000000, -270000, -1270000, 'KH-2025/0001', NULL, 1),
(305, 1, 'KH-2025/0005', 0, 306, 301, 0, '11700024-20012345-00000000', '2025-03-12 00:00:00', '2025-03-12 00:00:00', '2025-03-20 00:00:00', 500000, 135000, 635000, NULL, NULL, 0);

INSERT INTO KH_SzamlaTetel (SzamlaId, SzjSzam, SzJ, Megnevezes, Mennyiseg, Megys, Egysegar, Netto, Afakulcs, Afa, Brutto) VALUES
(301, '2710.19', 'vtsz', 'Gázolaj', 2500, 'LITER', 400, 1000000, 27, 270000, 1270000),
(302, '49.41', 'teszor', 'Közúti fuvarozás', 100, 'KILOMETER', 1000, 100000, 27, 27000, 127000),
(303, '2710.19', 'vtsz', 'Gázolaj', 1500, 'LITER', 400, 600000, 27, 162000, 762000),
(304, '2710.19', 'vtsz', 'Gázolaj', -2500, 'LITER', 400, -1000000, 27, -270000, -1270000),
(305, '4011.10', 'vtsz', 'Gumiabroncs', 10, 'PIECE', 50000, 500000, 27, 135000, 635000);

INSERT INTO KH_SzamlaAfa (SzamlaId, Afakulcs, Netto, Afa) VALUES
(301, 27, 1000000, 270000),
(302, 27, 100000, 27000),
(303, 27, 600000, 162000),
(304, 27, -1000000, -270000),
(305, 27, 500000, 135000);

-- x02 is a euro invoice here; its amounts are in euro, the rate converts them.
INSERT INTO CX_Szamla (Id, AvatarId, VoucherNum, TypeId, VevoId, SzallitoId, Bankszamla, InvoiceDate, Teljesitve, Fizhi, Netto, Afa, Brutto, CurrencyId, CurrencyRate, EredetiSzamlaszam, OnlineInvoiveId, EredetiTetelszam) VALUES
(401, 1, 'CX-2025/0001', 0, 402, 401, '11700024-20012345-00000000', '2025-03-03 00:00:00', '2025-03-03 00:00:00', '2025-03-11 00:00:00', 1000000, 270000, 1270000, 'HUF', 1, NULL, NULL, 0),
(402, 1, 'CX-2025/0002', 0, 403, 401, '11700024-20012345-00000000', '2025-03-04 00:00:00', '2025-03-04 00:00:00', '2025-03-12 00:00:00', 250, 67.5, 317.5, 'EUR', 395.5, NULL, NULL, 0),
(403, 2, 'CX-2025/0003', 0, 405, 401, '11700024-20012345-00000000', '2025-03-05 00:00:00', '2025-03-05 00:00:00', '2025-03-13 00:00:00', 600000, 162000, 762000, 'HUF', 1, NULL, NULL, 0),
(404, 2, 'CX-2025/0004', 2, 402, 401, '11700024-20012345-00000000', '2025-03-10 00:00:00', '2025-03-10 00:00:00', '2025-03-10 00:00:00', -1000000, -270000, -1270000, 'HUF', 1, 'CX-2025/0001', NULL, 1),
(405, 1, 'CX-2025/0005', 0, 406, 401, '11700024-20012345-00000000', '2025-03-12 00:00:00', '2025-03-12 00:00:00', '2025-03-20 00:00:00', 500000, 135000, 635000, 'HUF', 1, NULL, NULL, 0);

INSERT INTO CX_SzamlaTetel (SzamlaId, SzjSzam, SzJ, Megnevezes, Mennyiseg, Megys, Egysegar, Netto, Afakulcs, Afa, Brutto) VALUES
(401, '62.01', 'teszor', 'Szoftverfejlesztés', 80, 'HOUR', 12500, 1000000, 27, 270000, 1270000),
(402, '62.02', 'teszor', 'Support', 10, 'HOUR', 25, 250, 27, 67.5, 317.5),
(403, '58.29', 'teszor', 'Szoftver licenc', 12, 'MONTH', 50000, 600000, 27, 162000, 762000),
(404, '62.01', 'teszor', 'Szoftverfejlesztés', -80, 'HOUR', 12500, -1000000, 27, -270000, -1270000),
(405, '58.29', 'teszor', 'Szoftver licenc', 10, 'MONTH', 50000, 500000, 27, 135000, 635000);

INSERT INTO CX_SzamlaAfa (SzamlaId, Afakulcs, Netto, Afa) VALUES
(401, 27, 1000000, 270000),
(402, 27, 250, 67.5),
(403, 27, 600000, 162000),
(404, 27, -1000000, -270000),
(405, 27, 500000, 135000);
