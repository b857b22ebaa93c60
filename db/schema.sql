-- Database of the program: plain T-SQL as SQL Server takes it (each statement ends with a GO line).
-- The SQL Server stand-in (stubs/SqlServer) creates each catalog from this file, then db/data.sql.

-- Shared master tables (customers, suppliers, articles, prices, lookup tables)

CREATE TABLE [dbo].[Clienti] (
    [ID] int IDENTITY(1,1) NOT NULL,
    [DittaID] nvarchar(10) NOT NULL DEFAULT (N''),
    [Piva] nvarchar(16) NOT NULL DEFAULT (N''),
    [RagioneSoc] nvarchar(70) NOT NULL,
    [Cognome] nvarchar(50) NULL,
    [Nome] nvarchar(50) NULL,
    [Indirizzo] nvarchar(50) NULL,
    [Localita] nvarchar(50) NULL,
    [Cap] nvarchar(10) NULL,
    [Provincia] nvarchar(10) NULL,
    [Nazione] nvarchar(30) NULL,
    [Intestazione] nvarchar(30) NULL,
    [Lingua] nchar(3) NULL,
    [Attivita] nvarchar(50) NULL,
    [Telefono] nvarchar(30) NULL,
    [Telefono1] nvarchar(30) NULL,
    [NoteTel1] nvarchar(30) NULL,
    [Cellulare] nvarchar(30) NULL,
    [Cellulare1] nvarchar(30) NULL,
    [NoteCell1] nvarchar(30) NULL,
    [Fax] nvarchar(30) NULL,
    [EmailDitta] nvarchar(250) NULL,
    [EmailPrivato] nvarchar(250) NULL,
    [EmailPEC] nvarchar(250) NULL,
    [Website] nvarchar(50) NULL,
    [Listino] nvarchar(10) NULL,
    [Sconto] decimal(18, 2) NULL,
    [Credito] decimal(18, 2) NULL,
    [CodFiscale] nvarchar(16) NULL,
    [Pagamento] nvarchar(50) NULL,
    [DichIntento] nvarchar(30) NULL,
    [Attributo] nvarchar(30) NULL,
    [Lavorazione] nvarchar(30) NULL,
    [BancaDesc] nvarchar(70) NULL,
    [BancaDom] nvarchar(70) NULL,
    [BancaIBAN] nvarchar(50) NULL,
    [BancaBIC] nvarchar(50) NULL,
    [Porto] nvarchar(10) NULL,
    [SpedNome] nvarchar(70) NULL,
    [SpedInd] nvarchar(50) NULL,
    [SpedLoc] nvarchar(100) NULL,
    [SpedCap] nvarchar(10) NULL,
    [SpedProv] nvarchar(10) NULL,
    [SpedNaz] nvarchar(30) NULL,
    [SpedTel] nvarchar(30) NULL,
    [SpedEmail] nvarchar(250) NULL,
    [PagamentoID] nvarchar(10) NULL,
    [AgenteID] nvarchar(10) NULL,
    [VettoreID] nvarchar(10) NULL,
    [CliForSiglaID] nvarchar(10) NULL,
    [Libero2ID] nvarchar(16) NULL,
    [ContoID] nvarchar(10) NULL,
    [Info1] nvarchar(50) NULL,
    [Info2] nvarchar(50) NULL,
    [Info3] nvarchar(50) NULL,
    [Info4] nvarchar(50) NULL,
    [Info5] nvarchar(50) NULL,
    [UserName] nvarchar(250) NULL,
    [Password] nvarchar(50) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    [DataCreazione] datetime NULL,
    [DataVariazione] datetime NULL,
    [RagioneSoc1] nvarchar(70) NULL,
    [Indirizzo1] nvarchar(50) NULL,
    [Localita1] nvarchar(50) NULL,
    [Cap1] nvarchar(10) NULL,
    [Provincia1] nvarchar(10) NULL,
    [Nazione1] nvarchar(30) NULL,
    [EmailDitta1] nvarchar(250) NULL,
    CONSTRAINT [PK_Clienti] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[Fornitori] (
    [ID] int IDENTITY(1,1) NOT NULL,
    [DittaID] nvarchar(10) NOT NULL DEFAULT (N''),
    [Piva] nvarchar(16) NOT NULL DEFAULT (N''),
    [RagioneSoc] nvarchar(70) NOT NULL,
    [Cognome] nvarchar(50) NULL,
    [Nome] nvarchar(50) NULL,
    [Indirizzo] nvarchar(50) NULL,
    [Localita] nvarchar(50) NULL,
    [Cap] nvarchar(10) NULL,
    [Provincia] nvarchar(10) NULL,
    [Nazione] nvarchar(30) NULL,
    [Intestazione] nvarchar(30) NULL,
    [Lingua] nchar(3) NULL,
    [Attivita] nvarchar(50) NULL,
    [Telefono] nvarchar(30) NULL,
    [Telefono1] nvarchar(30) NULL,
    [NoteTel1] nvarchar(30) NULL,
    [Cellulare] nvarchar(30) NULL,
    [Cellulare1] nvarchar(30) NULL,
    [NoteCell1] nvarchar(30) NULL,
    [Fax] nvarchar(30) NULL,
    [EmailDitta] nvarchar(250) NULL,
    [EmailPrivato] nvarchar(250) NULL,
    [EmailPEC] nvarchar(250) NULL,
    [Website] nvarchar(50) NULL,
    [Listino] nvarchar(10) NULL,
    [Sconto] decimal(18, 2) NULL,
    [Credito] decimal(18, 2) NULL,
    [CodFiscale] nvarchar(16) NULL,
    [Pagamento] nvarchar(50) NULL,
    [DichIntento] nvarchar(30) NULL,
    [Attributo] nvarchar(30) NULL,
    [Lavorazione] nvarchar(30) NULL,
    [BancaDesc] nvarchar(70) NULL,
    [BancaDom] nvarchar(70) NULL,
    [BancaIBAN] nvarchar(50) NULL,
    [BancaBIC] nvarchar(50) NULL,
    [Porto] nvarchar(10) NULL,
    [SpedNome] nvarchar(70) NULL,
    [SpedInd] nvarchar(50) NULL,
    [SpedLoc] nvarchar(100) NULL,
    [SpedCap] nvarchar(10) NULL,
    [SpedProv] nvarchar(10) NULL,
    [SpedNaz] nvarchar(30) NULL,
    [SpedTel] nvarchar(30) NULL,
    [SpedEmail] nvarchar(250) NULL,
    [PagamentoID] nvarchar(10) NULL,
    [AgenteID] nvarchar(10) NULL,
    [VettoreID] nvarchar(10) NULL,
    [CliForSiglaID] nvarchar(10) NULL,
    [Libero2ID] nvarchar(16) NULL,
    [ContoID] nvarchar(10) NULL,
    [Info1] nvarchar(50) NULL,
    [Info2] nvarchar(50) NULL,
    [Info3] nvarchar(50) NULL,
    [Info4] nvarchar(50) NULL,
    [Info5] nvarchar(50) NULL,
    [UserName] nvarchar(250) NULL,
    [Password] nvarchar(50) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    [DataCreazione] datetime NULL,
    [DataVariazione] datetime NULL,
    [RagioneSoc1] nvarchar(70) NULL,
    [Indirizzo1] nvarchar(50) NULL,
    [Localita1] nvarchar(50) NULL,
    [Cap1] nvarchar(10) NULL,
    [Provincia1] nvarchar(10) NULL,
    [Nazione1] nvarchar(30) NULL,
    [EmailDitta1] nvarchar(250) NULL,
    CONSTRAINT [PK_Fornitori] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[Modelli] (
    [ID] nvarchar(16) NOT NULL,
    [Tipo] nvarchar(50) NULL,
    [Gruppo] nvarchar(50) NULL,
    [DescIta] nvarchar(250) NULL,
    [DescDeu] nvarchar(250) NULL,
    [DescEng] nvarchar(250) NULL,
    [DescEsp] nvarchar(250) NULL,
    [DescFra] nvarchar(250) NULL,
    [Misura] float NULL,
    [UnitaMis] nvarchar(10) NULL,
    [FotoIco] image NULL,
    [IvaID] nvarchar(10) NULL,
    [ContoID] nvarchar(10) NULL,
    [ForID] int NULL,
    [Provvigione] real NULL,
    [Sconto] real NULL,
    [Info] nvarchar(250) NULL,
    [Proprieta] nvarchar(50) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    [VisInternet] bit NOT NULL DEFAULT (0),
    [FotoLow] image NULL,
    [DataCreazione] datetime NULL,
    [ModInfoIta] nvarchar(max) NULL,
    [ModInfoDeu] nvarchar(max) NULL,
    [ModInfoEng] nvarchar(max) NULL,
    [ModInfoEsp] nvarchar(max) NULL,
    [ModInfoFra] nvarchar(max) NULL,
    CONSTRAINT [PK_Modelli] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[ArtDetail] (
    [ModID] nvarchar(16) NOT NULL,
    [MisID] nvarchar(8) NOT NULL,
    [ColID] nvarchar(8) NOT NULL,
    [MisCm] nvarchar(20) NULL,
    [MisInch] nvarchar(20) NULL,
    [CodControl] nvarchar(32) NULL,
    [CodCompress] nvarchar(24) NULL,
    [ForModID] nvarchar(16) NULL,
    [ForMisID] nvarchar(8) NULL,
    [Info] nvarchar(250) NULL,
    [LinkModID] nvarchar(16) NULL,
    [LinkMisID] nvarchar(8) NULL,
    [LinkColID] nvarchar(8) NULL,
    CONSTRAINT [PK_ArtDetail] PRIMARY KEY ([ModID], [MisID], [ColID])
)
GO

CREATE TABLE [dbo].[ArtImage] (
    [ModID] nvarchar(16) NOT NULL,
    [ColID] nvarchar(8) NOT NULL,
    [FotoIco] image NULL,
    [FotoLow] image NULL,
    [FotoMid] nvarchar(250) NULL,
    [FotoHig] nvarchar(250) NULL,
    CONSTRAINT [PK_ArtImage] PRIMARY KEY ([ModID], [ColID])
)
GO

CREATE TABLE [dbo].[ArtMagaz] (
    [ModID] nvarchar(16) NOT NULL,
    [MisID] nvarchar(8) NOT NULL,
    [ColID] nvarchar(8) NOT NULL,
    [MagID] nvarchar(10) NOT NULL,
    [QIn] real NULL DEFAULT (0),
    [QOut] real NULL DEFAULT (0),
    [QOrdCli] real NULL DEFAULT (0),
    [QOrdFor] real NULL DEFAULT (0),
    [QMin] real NULL DEFAULT (0),
    [QSaldo1] real NULL DEFAULT (0),
    [QSaldo2] real NULL DEFAULT (0),
    CONSTRAINT [PK_ArtMagaz] PRIMARY KEY ([ModID], [MisID], [ColID], [MagID])
)
GO

CREATE TABLE [dbo].[Prezzi] (
    [TabID] nvarchar(10) NOT NULL,
    [ModID] nvarchar(16) NOT NULL,
    [MisID] nvarchar(8) NOT NULL,
    [ColID] nvarchar(8) NOT NULL,
    [Prezzo] money NULL,
    [PrezzoA1] money NULL,
    [PrezzoA2] money NULL,
    [PrezzoBack] money NULL,
    [PrezzoElab] money NULL,
    CONSTRAINT [PK_Prezzi] PRIMARY KEY ([TabID], [ModID], [MisID], [ColID])
)
GO

CREATE TABLE [dbo].[TabListePrezzi] (
    [ID] nvarchar(10) NOT NULL,
    [Maggiorazione] decimal(18, 4) NULL,
    [MaggSuLista] nvarchar(10) NULL,
    [Valuta] nvarchar(5) NULL,
    [Cambio] decimal(18, 6) NULL,
    [Decimali] tinyint NULL,
    [Arrotond1] decimal(18, 4) NULL,
    [ImportoRif] money NULL,
    [Arrotond2] decimal(18, 4) NULL,
    [IxsatraID] nvarchar(10) NULL,
    [IsPrezziIvati] bit NOT NULL DEFAULT (0),
    [RealeCalcolo] bit NOT NULL DEFAULT (0),
    [ParamCalc] nvarchar(250) NULL,
    CONSTRAINT [PK_TabListePrezzi] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabArtGruppi] (
    [ID] nvarchar(50) NOT NULL,
    [GrupIta] nvarchar(50) NULL,
    [GrupDeu] nvarchar(50) NULL,
    [GrupEng] nvarchar(50) NULL,
    [GrupEsp] nvarchar(50) NULL,
    [GrupFra] nvarchar(50) NULL,
    [ProdIta] nvarchar(50) NULL,
    [ProdDeu] nvarchar(50) NULL,
    [ProdEng] nvarchar(50) NULL,
    [ProdEsp] nvarchar(50) NULL,
    [ProdFra] nvarchar(50) NULL,
    [VisInternet] bit NOT NULL DEFAULT (0),
    [VisPerMisure] bit NOT NULL DEFAULT (0),
    [FotoIco] image NULL,
    [FotoLow] image NULL,
    [FotoMid] nvarchar(250) NULL,
    [FotoHig] nvarchar(250) NULL,
    [InfoGruppo] nvarchar(max) NULL,
    [VisVendita] bit NOT NULL DEFAULT (0),
    [VisListini] bit NOT NULL DEFAULT (0),
    [GrupInfoIta] nvarchar(max) NULL,
    [GrupInfoDeu] nvarchar(max) NULL,
    [GrupInfoEng] nvarchar(max) NULL,
    [GrupInfoEsp] nvarchar(max) NULL,
    [GrupInfoFra] nvarchar(max) NULL,
    CONSTRAINT [PK_TabArtGruppi] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabArtTipi] (
    [ID] nvarchar(50) NOT NULL,
    [CodControl] nvarchar(32) NULL,
    [TipoIta] nvarchar(50) NULL,
    [TipoDeu] nvarchar(50) NULL,
    [TipoEng] nvarchar(50) NULL,
    [TipoEsp] nvarchar(50) NULL,
    [TipoFra] nvarchar(50) NULL,
    [Comments] nvarchar(250) NULL,
    CONSTRAINT [PK_TabArtTipi] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabColori] (
    [ID] nvarchar(8) NOT NULL,
    [DescIta] nvarchar(50) NULL,
    [DescDeu] nvarchar(50) NULL,
    [DescEng] nvarchar(50) NULL,
    [DescEsp] nvarchar(50) NULL,
    [DescFra] nvarchar(50) NULL,
    [LongDescIta] nvarchar(250) NULL,
    [LongDescDeu] nvarchar(250) NULL,
    [LongDescEng] nvarchar(250) NULL,
    [LongDescEsp] nvarchar(250) NULL,
    [LongDescFra] nvarchar(250) NULL,
    CONSTRAINT [PK_TabColori] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabMisure] (
    [ID] nvarchar(8) NOT NULL,
    [DescIta] nvarchar(50) NULL,
    [DescDeu] nvarchar(50) NULL,
    [DescEng] nvarchar(50) NULL,
    [DescEsp] nvarchar(50) NULL,
    [DescFra] nvarchar(50) NULL,
    [MisCm] nvarchar(20) NULL,
    [MisInch] nvarchar(20) NULL,
    CONSTRAINT [PK_TabMisure] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabCauParti] (
    [ID] nvarchar(10) NOT NULL,
    [CauIta] nvarchar(50) NULL,
    [CauDeu] nvarchar(50) NULL,
    [CauEng] nvarchar(50) NULL,
    [CauEsp] nvarchar(50) NULL,
    [CauFra] nvarchar(50) NULL,
    [IsManual] bit NOT NULL DEFAULT (0),
    [IsHidden] bit NOT NULL DEFAULT (0),
    [Colonna] tinyint NOT NULL DEFAULT (0),
    CONSTRAINT [PK_TabCauParti] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabPagamenti] (
    [ID] nvarchar(10) NOT NULL,
    [DescIta] nvarchar(100) NULL,
    [DescDeu] nvarchar(100) NULL,
    [DescEng] nvarchar(100) NULL,
    [DescEsp] nvarchar(100) NULL,
    [DescFra] nvarchar(100) NULL,
    [ScontoCond] decimal(18, 2) NULL,
    [FineMese] bit NOT NULL DEFAULT (0),
    [Bollo] bit NOT NULL DEFAULT (0),
    [Scadenze#] int NULL,
    [GiorniScad1] int NULL,
    [GiorniScad2] int NULL,
    [GiorniScad3] int NULL,
    [GiorniScad4] int NULL,
    [RicevutaID] nvarchar(10) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    [ImportoForfait] money NULL,
    [FE_ModalitaPagamento] nvarchar(10) NULL,
    CONSTRAINT [PK_TabPagamenti] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabVettori] (
    [ID] nvarchar(10) NOT NULL,
    [RagioneSoc] nvarchar(70) NULL,
    [Indirizzo] nvarchar(50) NULL,
    [Localita] nvarchar(50) NULL,
    [Cap] nvarchar(10) NULL,
    [Nazione] nvarchar(30) NULL,
    [Piva] nvarchar(16) NULL,
    [Telefono] nvarchar(30) NULL,
    [Cellulare] nvarchar(30) NULL,
    [Fax] nvarchar(30) NULL,
    [Email] nvarchar(250) NULL,
    [IxsatraID] int NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    [ImportoForfait] money NULL,
    CONSTRAINT [PK_TabVettori] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabAgenti] (
    [ID] nvarchar(10) NOT NULL,
    [Cognome] nvarchar(50) NULL,
    [Nome] nvarchar(50) NULL,
    [Provvigione1] decimal(18, 2) NULL,
    [Provvigione2] decimal(18, 2) NULL,
    [Budget] money NULL,
    [Info1] nvarchar(250) NULL,
    [Info2] nvarchar(250) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    CONSTRAINT [PK_TabAgenti] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabNazioni] (
    [NazioneID] nvarchar(5) NOT NULL,
    [NazEUFormat] nvarchar(2) NULL,
    [DescInternaz] nvarchar(50) NULL,
    [IvaID] nvarchar(10) NULL,
    CONSTRAINT [PK_TabNazioni] PRIMARY KEY ([NazioneID])
)
GO

CREATE TABLE [dbo].[TabOperatori] (
    [ID] nvarchar(10) NOT NULL,
    [Cognome] nvarchar(50) NULL,
    [Nome] nvarchar(50) NULL,
    [Status] tinyint NOT NULL DEFAULT (0),
    CONSTRAINT [PK_TabOperatori] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabPorto] (
    [ID] nvarchar(10) NOT NULL,
    [DescIta] nvarchar(50) NULL,
    [DescDeu] nvarchar(50) NULL,
    [DescEng] nvarchar(50) NULL,
    [DescEsp] nvarchar(50) NULL,
    [DescFra] nvarchar(50) NULL,
    [Flag] bit NOT NULL DEFAULT (0),
    CONSTRAINT [PK_TabPorto] PRIMARY KEY ([ID])
)
GO

CREATE TABLE [dbo].[TabIva] (
    [ID] nvarchar(10) NOT NULL,
    [IvaIta] nvarchar(50) NULL,
    [IvaDeu] nvarchar(50) NULL,
    [IvaEng] nvarchar(50) NULL,
    [Aliquota] decimal(5, 2) NOT NULL DEFAULT (0),
    [PercIndetraibile] decimal(5, 2) NOT NULL DEFAULT (0),
    [NaturaIva] nvarchar(10) NULL,
    CONSTRAINT [PK_TabIva] PRIMARY KEY ([ID])
)
GO

-- Config.Control
CREATE TABLE Control (
    VarName nvarchar(100) NOT NULL PRIMARY KEY,
    VarValue nvarchar(max) NULL
)
GO
-- Offerte
CREATE TABLE Offerte (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    Numero int NULL,
    CliID int NOT NULL,
    MagID nvarchar(10) NOT NULL,
    OrdineID int NULL,
    ConsegnaData datetime NULL,
    ConsegnaNote nvarchar(100) NULL,
    OperatoreID nvarchar(10) NULL,
    PagamentoID nvarchar(20) NULL,
    AgenteID nvarchar(20) NULL,
    CausaleTraspID nvarchar(20) NULL,
    VettoreID nvarchar(20) NULL,
    Porto nvarchar(20) NULL,
    Colli nvarchar(20) NULL,
    Peso nvarchar(20) NULL,
    SpedNome nvarchar(100) NULL,
    SpedInd nvarchar(100) NULL,
    SpedLoc nvarchar(100) NULL,
    SpedCap nvarchar(20) NULL,
    SpedProv nvarchar(20) NULL,
    SpedNaz nvarchar(50) NULL,
    SpedTel nvarchar(50) NULL,
    SpedEmail nvarchar(100) NULL,
    Preparato bit NULL,
    Evaso bit NULL,
    PoolCliID int NULL,
    TestoDoc nvarchar(4000) NULL,
    LayoutInsegna nvarchar(100) NOT NULL
)
GO
CREATE TABLE OfferteDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OffertaID int NOT NULL CONSTRAINT FK_OfferteDetail_Offerte REFERENCES Offerte (ID),
    ModID nvarchar(50) NOT NULL,
    MisID nvarchar(20) NOT NULL,
    ColID nvarchar(20) NOT NULL,
    Gruppo nvarchar(20) NOT NULL,
    DescMod nvarchar(4000) NOT NULL,
    DescMis nvarchar(100) NULL,
    DescCol nvarchar(100) NULL,
    Quantita real NOT NULL,
    Prezzo money NOT NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    Sconto smallmoney NULL,
    Provvigione money NULL,
    QEvaso real NULL,
    QPreparato real NULL,
    CodControl nvarchar(50) NULL,
    IvaID nvarchar(10) NULL,
    ContoID nvarchar(20) NULL,
    RifDetailID int NOT NULL,
    RifID int NOT NULL
)
GO
-- Stat
-- Sales archive: one line per sold article, written by the delivery notes (Bolle) when ArchActive
-- is on; analysed, corrected and exported by the statistics.
CREATE TABLE Archivio (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DataOperaz datetime NOT NULL,
    DataDoc datetime NOT NULL,
    NumDoc int NULL,
    CliID int NOT NULL,
    ModID nvarchar(16) NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    DescMod nvarchar(255) NULL,
    DescMis nvarchar(50) NULL,
    DescCol nvarchar(100) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    CodControl nvarchar(32) NOT NULL,
    Gruppo nvarchar(50) NOT NULL,
    TabID nvarchar(10) NOT NULL,
    CauPartiID nvarchar(10) NOT NULL,
    Sconto smallmoney NULL,
    PoolCliID int NULL,
    DescUnica nvarchar(255) NULL
)
GO
-- Components of a collective article code (ModID): quantity per piece, size and colour mapping
-- ("*=x;from=to;from=skip").
CREATE TABLE TabArtComponenti (
    ModID nvarchar(16) NOT NULL,
    CompoID nvarchar(16) NOT NULL,
    QCompo real NOT NULL,
    ColCompo nvarchar(255) NULL,
    MisCompo nvarchar(255) NULL,
    ShowMis bit NULL,
    CONSTRAINT PK_TabArtComponenti PRIMARY KEY (ModID, CompoID)
)
GO
-- Archive lines with the customer, the document type and the currency of the price list.
CREATE VIEW SelArchivio AS
SELECT TabCauParti.CauDeu, TabCauParti.CauIta, Archivio.DataOperaz, Archivio.DataDoc, Archivio.NumDoc, Archivio.CliID,
       Clienti.RagioneSoc, Archivio.ModID, Archivio.MisID, Archivio.ColID, Archivio.DescMod, Archivio.DescMis,
       Archivio.DescCol, Archivio.Quantita, Archivio.Prezzo, Archivio.Importo, Archivio.Note, Archivio.Gruppo,
       Archivio.TabID, Archivio.Sconto, Archivio.ID, TabListePrezzi.Valuta, TabListePrezzi.Cambio, Clienti.Cap,
       Clienti.Localita, Clienti.Provincia, Clienti.Nazione, Archivio.CodControl, Archivio.DescUnica
FROM Archivio
    INNER JOIN Clienti ON Archivio.CliID = Clienti.ID
    LEFT OUTER JOIN TabCauParti ON Archivio.CauPartiID = TabCauParti.ID
    LEFT OUTER JOIN TabListePrezzi ON Archivio.TabID = TabListePrezzi.ID
GO

-- IxriLin
CREATE TABLE ArtGruppi (
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NOT NULL,
    ColID nvarchar(8) NOT NULL,
    Gruppo nvarchar(50) NOT NULL,
    CONSTRAINT PK_ArtGruppi PRIMARY KEY (ModID, MisID, ColID, Gruppo)
)
GO
CREATE TABLE TabTipoMisure (
    ID nvarchar(10) NOT NULL PRIMARY KEY,
    UMIta nvarchar(20) NULL, UMDeu nvarchar(20) NULL, UMEng nvarchar(20) NULL, UMEsp nvarchar(20) NULL, UMFra nvarchar(20) NULL,
    Mis1 nvarchar(8) NULL, Mis2 nvarchar(8) NULL, Mis3 nvarchar(8) NULL, Mis4 nvarchar(8) NULL, Mis5 nvarchar(8) NULL,
    Mis6 nvarchar(8) NULL, Mis7 nvarchar(8) NULL, Mis8 nvarchar(8) NULL, Mis9 nvarchar(8) NULL, Mis10 nvarchar(8) NULL,
    Mis11 nvarchar(8) NULL, Mis12 nvarchar(8) NULL, Mis13 nvarchar(8) NULL, Mis14 nvarchar(8) NULL, Mis15 nvarchar(8) NULL,
    Mis16 nvarchar(8) NULL, Mis17 nvarchar(8) NULL, Mis18 nvarchar(8) NULL, Mis19 nvarchar(8) NULL, Mis20 nvarchar(8) NULL
)
GO
CREATE TABLE ImportColori (
    ForID int NOT NULL,
    ImportColore nvarchar(50) NOT NULL,
    ColID nvarchar(8) NULL,
    ColIDDesc nvarchar(8) NULL,
    Selez bit NULL,
    IxsatraID int NULL,
    CONSTRAINT PK_ImportColori PRIMARY KEY (ForID, ImportColore)
)
GO
CREATE TABLE ImportGruppi (
    ForID int NOT NULL,
    ImportGruppo nvarchar(50) NOT NULL,
    GruppoID nvarchar(50) NULL,
    Selez bit NULL,
    Ricarico real NULL,
    CONSTRAINT PK_ImportGruppi PRIMARY KEY (ForID, ImportGruppo)
)
GO
CREATE TABLE ImportData (
    SupplierID nvarchar(10) NOT NULL,
    ModelID nvarchar(16) NOT NULL,
    SizeID nvarchar(8) NOT NULL,
    ColorID nvarchar(50) NOT NULL,
    Price nvarchar(20) NULL,
    Valuta nvarchar(10) NULL,
    DescIta nvarchar(250) NULL, DescDeu nvarchar(250) NULL, DescEng nvarchar(250) NULL, DescEsp nvarchar(250) NULL, DescFra nvarchar(250) NULL,
    ColorIta nvarchar(50) NULL, ColorDeu nvarchar(50) NULL, ColorEng nvarchar(50) NULL, ColorEsp nvarchar(50) NULL, ColorFra nvarchar(50) NULL,
    GroupIta nvarchar(50) NULL, GroupDeu nvarchar(50) NULL, GroupEng nvarchar(50) NULL, GroupEsp nvarchar(50) NULL, GroupFra nvarchar(50) NULL,
    SizeCm nvarchar(20) NULL,
    SizeInch nvarchar(20) NULL,
    Property nvarchar(max) NULL,
    Version real NULL,
    CONSTRAINT PK_ImportData PRIMARY KEY (SupplierID, ModelID, SizeID, ColorID)
)
GO
CREATE TABLE ImportImage (
    ModelID nvarchar(16) NOT NULL,
    ColorID nvarchar(50) NOT NULL,
    FotoIco image NULL,
    FotoCol image NULL,
    FotoLow image NULL,
    FotoMid nvarchar(250) NULL,
    CONSTRAINT PK_ImportImage PRIMARY KEY (ModelID, ColorID)
)
GO
-- PackageList
CREATE TABLE PacchiLista (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    VettoreID nvarchar(10) NOT NULL,
    DataLista datetime NOT NULL,
    CliID int NOT NULL,
    FatturaID int NULL,
    BollaID int NULL,
    Peso nvarchar(10) NULL,
    Lunghezza real NULL,
    Larghezza real NULL,
    Altezza real NULL,
    VolumeKg real NULL,
    Porto nvarchar(10) NULL,
    Prezzo money NULL,
    Note nvarchar(255) NULL,
    Evaso bit NOT NULL,
    Stampato bit NOT NULL,
    DataRitiro datetime NULL
)
GO
-- EmailPdfDoc
CREATE TABLE EmailDoc (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IndirizzoDa nvarchar(250) NOT NULL,
    IndirizzoA nvarchar(max) NOT NULL,
    Oggetto nvarchar(250) NULL,
    DataTrasmesso datetime NULL,
    AllegatoPath nvarchar(500) NULL,
    Body nvarchar(max) NULL,
    CliForID int NULL,
    CliForTable nvarchar(50) NULL,
    CauPartiID nvarchar(10) NULL,
    DocID int NULL,
    Note nvarchar(250) NULL,
    Letto bit NULL,
    IsHtmlBody bit NULL,
    SignatureImageFilePath nvarchar(500) NULL
)
GO
CREATE TABLE EmailText (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CauPartiID nvarchar(10) NOT NULL,
    TextIta nvarchar(max) NULL,
    TextDeu nvarchar(max) NULL,
    TextEng nvarchar(max) NULL,
    TextEsp nvarchar(max) NULL,
    TextFra nvarchar(max) NULL,
    PdfDirName nvarchar(100) NULL
)
GO
CREATE TABLE SollecitiDetail (
    SollecitiID int NOT NULL,
    FattNumero int NOT NULL,
    FattData datetime NOT NULL
)
GO
-- Prezzi
-- Price-list layouts: fonts, margins, the file names of the header, cover, page and back pictures
-- (under PicturePath\Pricelist<n>) and the header and footer texts per language.
CREATE TABLE Listini (
    ID nvarchar(32) NOT NULL PRIMARY KEY,
    FotoColID nvarchar(8) NULL,
    FotoResolution nvarchar(10) NULL,
    Font nvarchar(50) NULL,
    Margini nvarchar(32) NULL,
    HeaderPath nvarchar(250) NULL,
    CopertinaPath nvarchar(250) NULL,
    Copertina1Path nvarchar(250) NULL,
    PaginaPath nvarchar(250) NULL,
    Pagina1Path nvarchar(250) NULL,
    RetroPath nvarchar(250) NULL,
    HTextIta nvarchar(250) NULL,
    HTextDeu nvarchar(250) NULL,
    HTextEng nvarchar(250) NULL,
    HTextEsp nvarchar(250) NULL,
    HTextFra nvarchar(250) NULL,
    FTextIta nvarchar(250) NULL,
    FTextDeu nvarchar(250) NULL,
    FTextEng nvarchar(250) NULL,
    FTextEsp nvarchar(250) NULL,
    FTextFra nvarchar(250) NULL,
    HeaderFont nvarchar(50) NULL,
    FooterFont nvarchar(50) NULL
)
GO
-- The composition of a layout: its article groups in print order, each for all sizes ("-") or one
-- size, with picture colour, resolution, zoom (percent), font, group picture and options.
CREATE TABLE ListiniDetail (
    ListinoID nvarchar(32) NOT NULL,
    Ordine int NOT NULL,
    Gruppo nvarchar(50) NULL,
    MisID nvarchar(8) NULL,
    FotoColID nvarchar(8) NULL,
    FotoResolution nvarchar(10) NULL,
    FotoZoom int NULL,
    Font nvarchar(50) NULL,
    FotoGruppoPath nvarchar(250) NULL,
    Opzioni nvarchar(250) NULL,
    CONSTRAINT PK_ListiniDetail PRIMARY KEY (ListinoID, Ordine)
)
GO
-- Articles by model, size and colour with the model's group, texts and supplier, the colour texts,
-- the model icon (FotoIco), the colour's icon and picture (FotoCol, FotoLow) and the supplier's
-- codes of the article (ForModID, ForMisID).
CREATE VIEW SelArt AS
SELECT ArtDetail.ModID, ArtDetail.MisID, ArtDetail.ColID, Modelli.Gruppo, ArtDetail.MisCm, ArtDetail.MisInch,
       ArtDetail.CodControl, ArtDetail.CodCompress, Modelli.DescIta, Modelli.DescDeu, Modelli.DescEng, Modelli.DescEsp,
       Modelli.DescFra, TabColori.DescIta AS ColIta, TabColori.DescDeu AS ColDeu, TabColori.DescEng AS ColEng,
       TabColori.DescEsp AS ColEsp, TabColori.DescFra AS ColFra, Modelli.FotoIco, ArtImage.FotoIco AS FotoCol,
       ArtImage.FotoLow, Modelli.IvaID, Modelli.ContoID, Modelli.ForID, Modelli.Provvigione, ArtDetail.ForModID, ArtDetail.ForMisID
FROM ArtDetail
    INNER JOIN Modelli ON ArtDetail.ModID = Modelli.ID
    LEFT OUTER JOIN TabColori ON ArtDetail.ColID = TabColori.ID
    LEFT OUTER JOIN ArtImage ON ArtDetail.ModID = ArtImage.ModID AND ArtDetail.ColID = ArtImage.ColID
GO
-- Ordini
-- Customer orders: header and lines. LayoutInsegna is "sign;layout" or "layout"; BollaID is the
-- delivery note or invoice that took the order over; OrdiniForID the supplier order of a line.
CREATE TABLE Ordini (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    Numero int NULL,
    CliID int NOT NULL,
    MagID nvarchar(10) NOT NULL,
    BollaID int NULL,
    ConsegnaData datetime NULL,
    ConsegnaNote nvarchar(50) NULL,
    OperatoreID nvarchar(10) NULL,
    PagamentoID nvarchar(10) NULL,
    AgenteID nvarchar(10) NULL,
    CausaleTraspID nvarchar(20) NULL,
    VettoreID nvarchar(10) NULL,
    Porto nvarchar(10) NULL,
    Colli nvarchar(20) NULL,
    Peso nvarchar(20) NULL,
    SpedNome nvarchar(70) NULL,
    SpedInd nvarchar(50) NULL,
    SpedLoc nvarchar(50) NULL,
    SpedCap nvarchar(10) NULL,
    SpedProv nvarchar(10) NULL,
    SpedNaz nvarchar(30) NULL,
    SpedTel nvarchar(30) NULL,
    SpedEmail nvarchar(250) NULL,
    Preparato bit NOT NULL DEFAULT (0),
    Evaso bit NOT NULL DEFAULT (0),
    PoolCliID int NULL,
    TestoDoc nvarchar(4000) NULL,
    LayoutInsegna nvarchar(100) NOT NULL DEFAULT (N'')
)
GO
CREATE TABLE OrdiniDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrdineID int NOT NULL,
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    Gruppo nvarchar(50) NULL,
    DescMod nvarchar(4000) NULL,
    DescMis nvarchar(100) NULL,
    DescCol nvarchar(100) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    Sconto smallmoney NULL,
    Provvigione money NULL,
    QEvaso real NULL,
    QPreparato real NULL,
    CodControl nvarchar(32) NULL,
    IvaID nvarchar(10) NULL,
    ContoID nvarchar(10) NULL,
    OffDetailID int NULL,
    OffID int NULL,
    DescUnica nvarchar(255) NULL,
    OrdiniForID int NULL
)
GO
-- Supplier orders made from open customer order lines (OrdineDetailID links each line back).
CREATE TABLE OrdiniFor (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    Numero int NULL,
    ForID int NOT NULL,
    MagID nvarchar(10) NOT NULL,
    ConsegnaData datetime NULL,
    ConsegnaNote nvarchar(100) NULL,
    OperatoreID nvarchar(10) NULL,
    PagamentoID nvarchar(10) NULL,
    Totale money NULL,
    IsOrdPerCli bit NULL,
    Inviato bit NULL,
    Evaso bit NULL,
    TestoDoc nvarchar(4000) NULL,
    LayoutInsegna nvarchar(100) NOT NULL DEFAULT (N'')
)
GO
CREATE TABLE OrdiniForDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrdineForID int NOT NULL,
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    Gruppo nvarchar(50) NULL,
    DescMod nvarchar(4000) NULL,
    DescMis nvarchar(100) NULL,
    DescCol nvarchar(100) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    Sconto smallmoney NULL,
    QEvaso real NULL,
    CodControl nvarchar(32) NULL,
    CliID int NULL,
    ForModID nvarchar(16) NULL,
    ForMisID nvarchar(8) NULL,
    OrdineID int NULL,
    OrdineData datetime NULL,
    DescUnica nvarchar(255) NULL,
    OrdineDetailID int NULL
)
GO
-- Customers registered in the web shop (ID is the shop's); CliID is the customer they became.
CREATE TABLE ClientiWeb (
    ID int NOT NULL PRIMARY KEY,
    Piva nvarchar(16) NULL,
    RagioneSoc nvarchar(70) NULL,
    Cognome nvarchar(50) NULL,
    Nome nvarchar(50) NULL,
    Indirizzo nvarchar(50) NULL,
    Localita nvarchar(50) NULL,
    Cap nvarchar(10) NULL,
    Nazione nvarchar(30) NULL,
    Lingua nchar(3) NULL,
    EmailDitta nvarchar(250) NULL,
    Telefono nvarchar(30) NULL,
    Fax nvarchar(30) NULL,
    Commenti nvarchar(4000) NULL,
    Trasferito bit NOT NULL DEFAULT (0),
    SpedNome nvarchar(70) NULL,
    SpedInd nvarchar(50) NULL,
    SpedLoc nvarchar(100) NULL,
    SpedCap nvarchar(10) NULL,
    SpedProv nvarchar(10) NULL,
    CodFiscale nvarchar(16) NULL,
    PagamentoID nvarchar(10) NULL,
    AgenteID nvarchar(10) NULL,
    VettoreID nvarchar(10) NULL,
    UserName nvarchar(250) NULL,
    Password nvarchar(50) NULL,
    Intestazione nvarchar(30) NULL,
    SpedNaz nvarchar(30) NULL,
    SpedTel nvarchar(30) NULL,
    SpedEmail nvarchar(250) NULL,
    CodiceSDI nvarchar(10) NULL,
    DataCreazione datetime NULL,
    EmailPEC nvarchar(250) NULL,
    CliID int NULL
)
GO
-- Web-shop order lines: one row per ordered article, the order is Data + Numero of a customer
-- (CliID) or web customer (CliWebID); WebShopNote is the buyer's note for the document text.
CREATE TABLE OrdiniWeb (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    Numero int NULL,
    CliID int NULL,
    CliWebID int NULL,
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    Gruppo nvarchar(50) NULL,
    Qord real NULL,
    Prezzo money NULL,
    Sconto smallmoney NULL,
    TabID nvarchar(10) NULL,
    PagamentoID nvarchar(10) NULL,
    AgenteID nvarchar(10) NULL,
    VettoreID nvarchar(10) NULL,
    DataConsegna datetime NULL,
    OrdinatoDa nvarchar(100) NULL,
    Trasferito bit NOT NULL DEFAULT (0),
    PoolCliID int NULL,
    NoteRiga nvarchar(255) NULL,
    NoteOrdine nvarchar(4000) NULL,
    Importo money NULL,
    WebShopNote nvarchar(4000) NULL
)
GO
-- Transport causes of the documents (orders and delivery notes); VENDITA is the default.
CREATE TABLE TabCauTrasp (
    ID nvarchar(20) NOT NULL PRIMARY KEY,
    DescIta nvarchar(50) NULL,
    DescDeu nvarchar(50) NULL,
    DescEng nvarchar(50) NULL,
    DescEsp nvarchar(50) NULL,
    DescFra nvarchar(50) NULL
)
GO
-- Web-shop order lines with the article texts, size, colour names and pictures.
CREATE VIEW SelOrdiniWeb AS
SELECT OrdiniWeb.ID, OrdiniWeb.Data, OrdiniWeb.Numero, OrdiniWeb.CliID, OrdiniWeb.CliWebID, OrdiniWeb.PoolCliID,
       OrdiniWeb.ModID, OrdiniWeb.MisID, OrdiniWeb.ColID, OrdiniWeb.Gruppo, OrdiniWeb.Qord, OrdiniWeb.Prezzo,
       OrdiniWeb.Importo, OrdiniWeb.Sconto, OrdiniWeb.TabID, OrdiniWeb.PagamentoID, OrdiniWeb.AgenteID,
       OrdiniWeb.VettoreID, OrdiniWeb.DataConsegna, OrdiniWeb.NoteOrdine, OrdiniWeb.NoteRiga, OrdiniWeb.WebShopNote,
       OrdiniWeb.Trasferito, ArtDetail.CodControl, Modelli.DescIta, Modelli.DescDeu, Modelli.DescEng, Modelli.DescEsp,
       Modelli.DescFra, TabColori.DescIta AS ColIta, TabColori.DescDeu AS ColDeu, TabColori.DescEng AS ColEng,
       TabColori.DescEsp AS ColEsp, TabColori.DescFra AS ColFra, ArtDetail.MisCm, ArtImage.FotoIco AS FotoCol,
       Modelli.FotoIco
FROM OrdiniWeb
    LEFT OUTER JOIN Modelli ON OrdiniWeb.ModID = Modelli.ID
    LEFT OUTER JOIN ArtDetail ON OrdiniWeb.ModID = ArtDetail.ModID AND OrdiniWeb.MisID = ArtDetail.MisID AND OrdiniWeb.ColID = ArtDetail.ColID
    LEFT OUTER JOIN TabColori ON OrdiniWeb.ColID = TabColori.ID
    LEFT OUTER JOIN ArtImage ON OrdiniWeb.ModID = ArtImage.ModID AND OrdiniWeb.ColID = ArtImage.ColID
GO
-- Customer order lines with the article texts and the supplier of the model (Modelli.ForID), the
-- source of the supplier orders.
CREATE VIEW SelOrdFornitori AS
SELECT OrdiniDetail.ModID, OrdiniDetail.MisID, OrdiniDetail.ColID, OrdiniDetail.Gruppo, Ordini.CliID, OrdiniDetail.OrdineID,
       Ordini.Data AS OrdineData, Ordini.Numero, OrdiniDetail.Quantita, OrdiniDetail.QEvaso, OrdiniDetail.CodControl,
       Modelli.DescIta, Modelli.DescDeu, Modelli.DescEng, Modelli.DescEsp, Modelli.DescFra, TabColori.DescIta AS ColIta,
       TabColori.DescDeu AS ColDeu, TabColori.DescEng AS ColEng, TabColori.DescEsp AS ColEsp, TabColori.DescFra AS ColFra,
       ArtDetail.MisCm, ArtDetail.MisInch, Modelli.ForID, ArtDetail.ForModID, ArtDetail.ForMisID, OrdiniDetail.Prezzo,
       OrdiniDetail.Importo, OrdiniDetail.Note, OrdiniDetail.DescUnica, OrdiniDetail.ID, OrdiniDetail.OrdiniForID
FROM OrdiniDetail
    INNER JOIN Ordini ON OrdiniDetail.OrdineID = Ordini.ID
    INNER JOIN Modelli ON OrdiniDetail.ModID = Modelli.ID
    LEFT OUTER JOIN TabColori ON OrdiniDetail.ColID = TabColori.ID
    LEFT OUTER JOIN ArtDetail ON OrdiniDetail.ModID = ArtDetail.ModID AND OrdiniDetail.MisID = ArtDetail.MisID AND OrdiniDetail.ColID = ArtDetail.ColID
GO
-- Fatture
-- Invoices, pro-forma invoices (FATPRO) and receipts (FATRIC): header with up to three VAT codes and
-- revenue accounts, three instalments, shipping data, the e-invoice state (FE_*), the one-stop-shop
-- key (OSS) and the billing order it was made from (FA_*). PartiID is its customer ledger row.
CREATE TABLE Fatture (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CauPartiID nvarchar(10) NOT NULL,
    Numero int NOT NULL,
    Data datetime NOT NULL,
    CliID int NOT NULL,
    PartiID int NULL,
    Imponibile1 money NULL, Imponibile2 money NULL, Imponibile3 money NULL,
    Iva1 money NULL, Iva2 money NULL, Iva3 money NULL,
    IvaID1 nvarchar(10) NULL, IvaID2 nvarchar(10) NULL, IvaID3 nvarchar(10) NULL,
    Conto1 money NULL, Conto2 money NULL, Conto3 money NULL,
    ContoID1 nvarchar(10) NULL, ContoID2 nvarchar(10) NULL, ContoID3 nvarchar(10) NULL,
    Scad1 money NULL, Scad2 money NULL, Scad3 money NULL,
    ScadData1 datetime NULL, ScadData2 datetime NULL, ScadData3 datetime NULL,
    RicBanca1 tinyint NULL, RicBanca2 tinyint NULL, RicBanca3 tinyint NULL,
    RicevutaID nvarchar(10) NULL,
    OperatoreID nvarchar(10) NULL,
    PagamentoID nvarchar(10) NULL,
    AgenteID nvarchar(10) NULL,
    BancaID nvarchar(10) NULL,
    VettoreID nvarchar(10) NULL,
    Porto nvarchar(10) NULL,
    Colli nvarchar(10) NULL,
    Peso nvarchar(10) NULL,
    SpedNome nvarchar(70) NULL,
    SpedInd nvarchar(70) NULL,
    SpedLoc nvarchar(50) NULL,
    SpedCap nvarchar(10) NULL,
    SpedProv nvarchar(50) NULL,
    Contabilizzato bit NOT NULL DEFAULT (0),
    Evaso bit NOT NULL DEFAULT (0),
    ScontoPagImp money NULL,
    ScontoPag money NULL,
    PoolCliID int NULL,
    AspettoColli nvarchar(50) NULL,
    InizioTrasporto datetime NULL,
    IsFattAcc bit NOT NULL DEFAULT (0),
    IsCompress bit NOT NULL DEFAULT (0),
    SpedNaz nvarchar(30) NULL,
    SpedTel nvarchar(30) NULL,
    SpedEmail nvarchar(250) NULL,
    TestoDoc nvarchar(4000) NULL,
    LayoutInsegna nvarchar(32) NULL,
    FE_XmlNome nvarchar(50) NULL,
    FE_trasmesso bit NOT NULL DEFAULT (0),
    FE_esito nvarchar(250) NULL,
    OSS nvarchar(20) NULL,
    NumeroPrefix nvarchar(5) NULL,
    FA_ContrattoID nvarchar(50) NULL,
    FA_DataEsecuzione date NULL,
    FA_trasmesso bit NOT NULL DEFAULT (0)
)
GO
CREATE TABLE FattureDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FatturaID int NOT NULL,
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    Gruppo nvarchar(50) NULL,
    DescMod nvarchar(4000) NULL,
    DescMis nvarchar(100) NULL,
    DescCol nvarchar(100) NULL,
    DescUnica nvarchar(255) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    Sconto smallmoney NULL,
    Provvigione money NULL,
    CodControl nvarchar(32) NULL,
    CodCompress nvarchar(24) NULL,
    IvaID nvarchar(10) NULL,
    ContoID nvarchar(10) NULL
)
GO
-- The customer ledger: one row per document (CauID = TabCauParti.ID, DocID its ID) or payment, with
-- up to three amounts; IsHidden hides the delivery notes an invoice took over.
CREATE TABLE PartiCli (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    CliForID int NOT NULL,
    CauID nvarchar(10) NOT NULL,
    DocID int NULL,
    DocNumero int NULL,
    DocDesc nvarchar(100) NULL,
    RifDesc nvarchar(50) NULL,
    Importo1 money NULL,
    Importo2 money NULL,
    Importo3 money NULL,
    IsManual bit NOT NULL DEFAULT (0),
    IsHidden bit NOT NULL DEFAULT (0),
    IsClosed bit NOT NULL DEFAULT (0),
    RifPag int NULL,
    RifScad int NULL
)
GO
-- Intrastat data of an EU invoice (the "1" columns hold the correction of a former declaration).
CREATE TABLE IntraStat (
    FatturaID int NOT NULL PRIMARY KEY,
    Piva nvarchar(20) NULL,
    Imponibile money NULL,
    Rettifiche money NULL,
    NaturaTrans char(1) NULL,
    NomencComb nvarchar(10) NULL,
    MassaNetta real NULL,
    UnitaMisura nvarchar(10) NULL,
    ImponPiuSpese money NULL,
    CondConsegna char(1) NULL,
    ModalTrasp char(1) NULL,
    PaeseDest char(2) NULL,
    ProvOrig char(2) NULL,
    DataFattura datetime NULL,
    Piva1 nvarchar(20) NULL,
    Imponibile1 money NULL,
    Rettifiche1 money NULL,
    NaturaTrans1 char(1) NULL,
    NomencComb1 nvarchar(10) NULL,
    MassaNetta1 real NULL,
    UnitaMisura1 nvarchar(10) NULL,
    ImponPiuSpese1 money NULL,
    CondConsegna1 char(1) NULL,
    ModalTrasp1 char(1) NULL,
    PaeseDest1 char(2) NULL,
    ProvOrig1 char(2) NULL,
    DataFattura1 datetime NULL,
    PerStampaRett nvarchar(10) NULL,
    PaeseOrigine char(2) NULL
)
GO
-- Billing plans (contract ContrattoID of customer CliID): start, due days ("TTMM,TTMM,…"), days of
-- notice, direct debit (RID) and the public-administration order data; their lines; and the billing
-- orders made from them, one per due date, with the invoice each produced.
CREATE TABLE PianoFatturazione (
    CliID int NOT NULL,
    ContrattoID nvarchar(50) NOT NULL,
    DataInizio datetime NOT NULL,
    Periodicita nvarchar(100) NULL,
    isAttivo bit NOT NULL DEFAULT (0),
    isRID bit NOT NULL DEFAULT (0),
    GiorniNotifica int NULL,
    RidInfo nvarchar(10) NULL,
    DataUltimo datetime NULL,
    NumOrdineAcq nvarchar(20) NULL,
    DataOrdineAcq datetime NULL,
    CodiceCUP nvarchar(15) NULL,
    CodiceCIG nvarchar(15) NULL,
    CONSTRAINT PK_PianoFatturazione PRIMARY KEY (CliID, ContrattoID)
)
GO
CREATE TABLE PianoFattDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CliID int NOT NULL,
    ContrattoID nvarchar(50) NOT NULL,
    ModID nvarchar(16) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL
)
GO
CREATE TABLE FattureAuto (
    DataEsecuzione date NOT NULL,
    CliID int NOT NULL,
    ContrattoID nvarchar(50) NOT NULL,
    FatturaID int NULL,
    FatturaNumero int NULL,
    PartiCliID int NULL,
    Periodicita nvarchar(100) NULL,
    Selezionato bit NOT NULL DEFAULT (0),
    Importo money NULL,
    CONSTRAINT PK_FattureAuto PRIMARY KEY (DataEsecuzione, CliID, ContrattoID)
)
GO
-- Lookup tables of the invoices: the company's banks (for the payment data and bank receipts), the
-- receipt types, and the VAT code / revenue account to give a line by supplier (F), model (M) or group (G).
CREATE TABLE TabBanche (
    ID nvarchar(10) NOT NULL PRIMARY KEY,
    BancaDesc nvarchar(70) NULL,
    BancaDom nvarchar(70) NULL,
    BancaNaz nvarchar(30) NULL,
    BancaIBAN nvarchar(50) NULL,
    BancaBIC nvarchar(20) NULL,
    RibaABI nvarchar(10) NULL,
    RibaCAB nvarchar(10) NULL,
    RibaConto nvarchar(20) NULL,
    RibaMittente nvarchar(20) NULL
)
GO
CREATE TABLE TabRicevute (
    ID nvarchar(10) NOT NULL PRIMARY KEY,
    DescIta nvarchar(50) NULL,
    DescDeu nvarchar(50) NULL,
    DescEng nvarchar(50) NULL
)
GO
CREATE TABLE TabAttribConti (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TipoAttrib nvarchar(1) NOT NULL,
    ForID int NULL,
    ModID nvarchar(16) NULL,
    Gruppo nvarchar(50) NULL,
    DescAttrib nvarchar(100) NULL,
    ContoID nvarchar(10) NULL,
    IvaID nvarchar(10) NULL,
    Status tinyint NOT NULL DEFAULT (0)
)
GO
-- The pool customers (SpedNome "pool# …") the invoices can be made out for.
CREATE VIEW SelCliPool AS
SELECT ID, RagioneSoc, Indirizzo, Localita, Cap, Provincia, SpedNome, Lingua, Listino FROM Clienti
GO

-- stubs/Vendor (CliForQuery.CliForNote): the customer's or supplier's notes pad
CREATE TABLE CliForNote (
    CliForTyp nvarchar(20) NOT NULL,
    CliForID int NOT NULL,
    Note nvarchar(max) NULL,
    CONSTRAINT PK_CliForNote PRIMARY KEY (CliForTyp, CliForID)
)
GO

-- Bolle
-- Delivery notes (CauPartiID PREDIST, PRECOMM, PRETRASP, PRECASH): header and lines. FatturaID/Fattura
-- are set by the invoice that took the note over; LayoutInsegna is "sign;layout" or "layout";
-- OrdID/OrdDetailID link a line to the order (or OrdID to the offer) it was taken from.
CREATE TABLE Bolle (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Data datetime NOT NULL,
    Numero int NULL,
    CliID int NOT NULL,
    MagID nvarchar(10) NOT NULL,
    FatturaID int NOT NULL DEFAULT (0),
    Fattura nvarchar(50) NULL,
    CauPartiID nvarchar(10) NOT NULL,
    ConsegnaData datetime NULL,
    ConsegnaNote nvarchar(50) NULL,
    OperatoreID nvarchar(10) NULL,
    PagamentoID nvarchar(10) NULL,
    AgenteID nvarchar(10) NULL,
    CausaleTraspID nvarchar(20) NULL,
    VettoreID nvarchar(10) NULL,
    Porto nvarchar(10) NULL,
    Colli nvarchar(20) NULL,
    Peso nvarchar(20) NULL,
    SpedNome nvarchar(70) NULL,
    SpedInd nvarchar(50) NULL,
    SpedLoc nvarchar(50) NULL,
    SpedCap nvarchar(10) NULL,
    SpedProv nvarchar(10) NULL,
    SpedNaz nvarchar(30) NULL,
    SpedTel nvarchar(30) NULL,
    SpedEmail nvarchar(250) NULL,
    Preparato bit NOT NULL DEFAULT (0),
    Evaso bit NOT NULL DEFAULT (0),
    PoolCliID int NULL,
    TestoDoc nvarchar(4000) NULL,
    LayoutInsegna nvarchar(100) NOT NULL DEFAULT (N'')
)
GO
CREATE TABLE BolleDetail (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BollaID int NOT NULL,
    ModID nvarchar(16) NOT NULL,
    MisID nvarchar(8) NULL,
    ColID nvarchar(8) NULL,
    Gruppo nvarchar(50) NULL,
    DescMod nvarchar(4000) NULL,
    DescMis nvarchar(100) NULL,
    DescCol nvarchar(100) NULL,
    Quantita real NULL,
    Prezzo money NULL,
    Importo money NULL,
    Note nvarchar(255) NULL,
    Sconto smallmoney NULL,
    Provvigione money NULL,
    QEvaso real NULL,
    QPreparato real NULL,
    CodControl nvarchar(32) NULL,
    IvaID nvarchar(10) NULL,
    ContoID nvarchar(10) NULL,
    OrdDetailID int NOT NULL DEFAULT (0),
    OrdID int NOT NULL DEFAULT (0),
    DescUnica nvarchar(255) NULL
)
GO
