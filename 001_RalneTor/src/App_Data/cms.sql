-- CMS (database cms, Session("ConnStrCMS")), run by the SQL Server stand-in (stubs/SqlServer) on SQLite at its start.
-- Parts are separated by GO; a CREATE PROCEDURE part is kept and its body run by "exec <name> <values>".
-- Page codes compare without regard to case, as on SQL Server.
CREATE TABLE projekat (id_proj int NOT NULL PRIMARY KEY, OznakaProj nvarchar(20) NOT NULL COLLATE NOCASE, Naziv nvarchar(100));

-- A template (sablon): the page file links are built on, the stylesheets and the logo.
CREATE TABLE Sablon (id_proj int NOT NULL, id_sab int NOT NULL, UzornaStrana nvarchar(50) NOT NULL, CSS1 nvarchar(50), CSS2 nvarchar(50),
  BojaOsnove nvarchar(10), LogotipSlika bit, LogotipSlikaFN nvarchar(100), LogotipAltTekst nvarchar(100), LogotipLinkID int);

-- NadredjenaStrana is the parent page's code (the breadcrumb walks up it).
CREATE TABLE Strana (id_proj int NOT NULL, id_sab int NOT NULL, id_str int NOT NULL, OznakaStrane nvarchar(20) NOT NULL COLLATE NOCASE,
  NadredjenaStrana nvarchar(20) COLLATE NOCASE, PocetnaStrana bit NOT NULL, LinkTekst nvarchar(50), Naziv nvarchar(100),
  Naslov nvarchar(100) NOT NULL, IDSlika bit, IDSlikaFN nvarchar(100));

CREATE VIEW p_Strana AS
  SELECT s.id_proj AS ID_proj, s.id_sab, s.id_str, s.OznakaStrane, s.PocetnaStrana, t.UzornaStrana, s.Naziv, t.CSS1, t.CSS2, t.BojaOsnove,
    t.LogotipSlika, t.LogotipLinkID, t.LogotipSlikaFN, t.LogotipAltTekst, s.IDSlika, s.IDSlikaFN, s.Naslov
  FROM Strana s JOIN Sablon t ON t.id_proj = s.id_proj AND t.id_sab = s.id_sab;

-- LinkAP '1': LinkAdresa is a page code; LinkNS '1': opens in a new window.
CREATE TABLE Link (id_proj int NOT NULL, id_link int NOT NULL, LinkNS char(1) NOT NULL, LinkAP char(1) NOT NULL, LinkAdresa nvarchar(200) NOT NULL);

-- The items of the eight nav bars; id_str NULL puts an item on every page of the template.
CREATE TABLE Navigacija (id_proj int NOT NULL, id_sab int NOT NULL, id_str int, NavBar nvarchar(20) NOT NULL COLLATE NOCASE,
  Redosled int NOT NULL, NavTekst nvarchar(50) NOT NULL, id_link int);

-- sirina: width in percent.
CREATE TABLE Kolona (ID_proj int NOT NULL, id_sab int NOT NULL, id_str int NOT NULL, id_kol int NOT NULL, redosled int NOT NULL,
  Naslov nvarchar(100), sirina int);

-- Poredak: the order of text (t), picture (s) and document (d), e.g. 't,s,d'; RazmakHR '1' adds a rule.
CREATE TABLE p_Celija (ID_proj int NOT NULL, id_sab int NOT NULL, id_str int NOT NULL, id_kol int NOT NULL, id_cel int NOT NULL,
  Redosled int NOT NULL, Naslov nvarchar(100), DinamickiSadrzaj bit NOT NULL, DinFN nvarchar(100),
  Doc bit, DocTekst nvarchar(100), DocFN nvarchar(100), Tekst1 nvarchar(1000), Tekst2 nvarchar(1000), TekstLink nvarchar(100), TekstLinkID int,
  Slika bit, SlikaFN nvarchar(100), SlikaAltTekst nvarchar(100), SlikaLinkID int, SlikaTekst nvarchar(100),
  Poredak char(5) NOT NULL, RazmakHR char(1) NOT NULL, RazmakHRProcenat int, BojaOsnove nvarchar(10));

INSERT INTO projekat VALUES (1, 'RALNETOR', 'RalneTor');

INSERT INTO Sablon VALUES (1, 1, 'Galvador.aspx', 'ralnetor.css', 'meni.css', NULL, 1, 'logo.gif', 'RalneTor logo', 1);

INSERT INTO Strana VALUES
  (1, 1, 1, 'POCETNA', 'POCETNA', 1, 'Home', 'RalneTor - Home', 'Welcome to RalneTor', 1, 'naslovna.jpg'),
  (1, 1, 2, 'PROIZVODI', 'POCETNA', 0, 'Products', 'RalneTor - Products', 'Products', NULL, NULL),
  (1, 1, 3, 'REMENJE', 'PROIZVODI', 0, 'V-belts', 'RalneTor - V-belts', 'V-belts', NULL, NULL),
  (1, 1, 4, 'KONTAKT', 'POCETNA', 0, 'Contact', 'RalneTor - Contact', 'Contact', NULL, NULL);

INSERT INTO Link VALUES
  (1, 1, '0', '1', 'POCETNA'), (1, 2, '0', '1', 'PROIZVODI'), (1, 3, '0', '1', 'REMENJE'), (1, 4, '0', '1', 'KONTAKT'),
  (1, 5, '1', '0', 'http://www.example.com/'), (1, 6, '0', '0', 'cms_docs/katalog.pdf');

INSERT INTO Navigacija VALUES
  (1, 1, NULL, 'HEADER1_NAVBAR', 1, 'Home', 1), (1, 1, NULL, 'HEADER1_NAVBAR', 2, 'Contact', 4),
  (1, 1, NULL, 'HEADER2_NAVBAR', 1, 'Partner site', 5),
  (1, 1, NULL, 'TOP_NAVBAR', 1, 'Home', 1), (1, 1, NULL, 'TOP_NAVBAR', 2, 'Products', 2),
  (1, 1, NULL, 'TOP_NAVBAR', 3, 'V-belts', 3), (1, 1, NULL, 'TOP_NAVBAR', 4, 'Contact', 4),
  (1, 1, NULL, 'SIDE1_NAVBAR', 1, 'Products', 2), (1, 1, NULL, 'SIDE1_NAVBAR', 2, 'V-belts', 3),
  (1, 1, NULL, 'SIDE2_NAVBAR', 1, 'Partner site', 5),
  (1, 1, 3, 'SIDE3_NAVBAR', 1, 'Catalogue 2024', 6), (1, 1, 3, 'SIDE3_NAVBAR', 2, 'All products', 2),
  (1, 1, NULL, 'BOTTOM_NAVBAR', 1, 'Contact', 4),
  (1, 1, NULL, 'FOOTER_NAVBAR', 1, 'Home', 1), (1, 1, NULL, 'FOOTER_NAVBAR', 2, 'Partner site', 5);

INSERT INTO Kolona VALUES
  (1, 1, 1, 1, 1, 'News', 50), (1, 1, 1, 2, 2, 'Products', 25), (1, 1, 1, 3, 3, 'Service', 25),
  (1, 1, 2, 1, 1, 'Our range', 60), (1, 1, 2, 2, 2, NULL, 40),
  (1, 1, 3, 1, 1, 'V-belts', 100);

INSERT INTO p_Celija (ID_proj, id_sab, id_str, id_kol, id_cel, Redosled, Naslov, DinamickiSadrzaj, DinFN, Doc, DocTekst, DocFN,
    Tekst1, Tekst2, TekstLink, TekstLinkID, Slika, SlikaFN, SlikaAltTekst, SlikaLinkID, SlikaTekst, Poredak, RazmakHR, RazmakHRProcenat, BojaOsnove) VALUES
  (1, 1, 1, 1, 1, 1, 'New catalogue', 0, NULL, NULL, NULL, NULL,
    'The 2024 catalogue is out. ', 'Prices are in the price list.', 'See the products', 2, NULL, NULL, NULL, NULL, NULL, 't,s,d', '1', 15, '#eeeeee'),
  (1, 1, 1, 1, 2, 2, 'Price list', 0, NULL, 1, 'Price list 2024', 'cenovnik.pdf',
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 'd,t,s', '0', NULL, NULL),
  (1, 1, 1, 2, 1, 1, NULL, 0, NULL, 1, NULL, 'katalog.pdf',
    'Classic and narrow V-belts.', NULL, NULL, NULL, 1, 'remen.jpg', 'V-belt', 3, 'V-belts', 's,t,d', '0', NULL, NULL),
  (1, 1, 1, 3, 1, 1, 'Partners', 0, NULL, NULL, NULL, NULL,
    'Visit ', NULL, 'our partner', 5, NULL, NULL, NULL, NULL, NULL, 't,s,d', '0', NULL, NULL),
  (1, 1, 1, 3, 2, 2, 'Today', 1, 'Danas.ascx', NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 't,s,d', '0', NULL, NULL),
  (1, 1, 2, 1, 1, 1, 'V-belts', 0, NULL, NULL, NULL, NULL,
    'Classic, narrow and banded V-belts. ', NULL, 'More', 3, NULL, NULL, NULL, NULL, NULL, 't,s,d', '0', NULL, NULL),
  (1, 1, 2, 2, 1, 1, NULL, 0, NULL, NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, 1, 'remen.jpg', NULL, NULL, NULL, 's,t,d', '0', NULL, NULL),
  (1, 1, 3, 1, 1, 1, 'Stock', 1, 'Danas.ascx', NULL, NULL, NULL,
    NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 't,s,d', '0', NULL, NULL),
  (1, 1, 3, 1, 2, 2, NULL, 0, NULL, NULL, NULL, NULL,
    'Ask us for a quote.', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 't,s,d', '1', NULL, NULL);
GO
-- exec sp_Navigacija <id_proj>, <id_sab>, <id_str>, '<nav bar>': the items of one nav bar on one page, in display order.
CREATE PROCEDURE sp_Navigacija @id_proj int, @id_sab int, @id_str int, @NavBar nvarchar(20) AS
SELECT l.LinkAdresa, l.LinkAP, n.NavTekst
FROM Navigacija n LEFT JOIN Link l ON l.id_proj = n.id_proj AND l.id_link = n.id_link
WHERE n.id_proj = @id_proj AND n.id_sab = @id_sab AND (n.id_str IS NULL OR n.id_str = @id_str) AND n.NavBar = @NavBar
ORDER BY n.Redosled
