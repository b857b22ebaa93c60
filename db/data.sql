-- Config.Control: the sender accounts (shop sign without suffix, and the PEC account) send to the
-- local mail receiver on 127.0.0.1:2525 without SSL; address, user and password are set in the forms.
INSERT INTO Control (VarName, VarValue) VALUES (N'StrEmailAccountServer', N'127.0.0.1')
INSERT INTO Control (VarName, VarValue) VALUES (N'StrEmailAccountPort', N'2525')
INSERT INTO Control (VarName, VarValue) VALUES (N'StrEmailAccountSslType', N'None')
INSERT INTO Control (VarName, VarValue) VALUES (N'StrDittaPECServerSMTP', N'127.0.0.1')
INSERT INTO Control (VarName, VarValue) VALUES (N'StrDittaPECPortNbr', N'2525')
INSERT INTO Control (VarName, VarValue) VALUES (N'StrDittaPECSslType', N'None')
GO

-- Shared master tables: the rows the code names by value
-- TabCauParti: the document and ledger causes the parts filter and number by ID
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PRETRASP', N'Documento di trasporto', N'Lieferschein', N'Delivery note', N'Albarán', N'Bon de livraison', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PRECOMM', N'Bolla di commissione', N'Kommissionsschein', N'Commission note', N'Albarán de comisión', N'Bon de commission', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PREDIST', N'Bolla distributore', N'Lieferschein Vertrieb', N'Distributor delivery note', N'Albarán distribuidor', N'Bon distributeur', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PRECASH', N'Vendita al banco', N'Barverkauf', N'Cash sale', N'Venta al contado', N'Vente au comptant', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PAG', N'Pagamento', N'Zahlung', N'Payment', N'Pago', N'Paiement', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'FAT', N'Fattura', N'Rechnung', N'Invoice', N'Factura', N'Facture', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'FATPRO', N'Fattura proforma', N'Proformarechnung', N'Pro forma invoice', N'Factura proforma', N'Facture pro forma', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'FATRIC', N'Ricevuta fiscale', N'Quittung', N'Receipt', N'Recibo', N'Reçu', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'FATOSS', N'Fattura OSS', N'OSS-Rechnung', N'OSS invoice', N'Factura OSS', N'Facture OSS', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'TXTFATACR', N'Nota di credito', N'Gutschrift', N'Credit note', N'Nota de crédito', N'Avoir', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'OFF', N'Offerta', N'Angebot', N'Offer', N'Oferta', N'Offre', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'ORDCLI', N'Ordine cliente', N'Kundenauftrag', N'Customer order', N'Pedido de cliente', N'Commande client', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'ORDCONF', N'Conferma d''ordine', N'Auftragsbestätigung', N'Order confirmation', N'Confirmación de pedido', N'Confirmation de commande', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'ORDFOR', N'Ordine fornitore', N'Lieferantenbestellung', N'Purchase order', N'Pedido a proveedor', N'Commande fournisseur', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'PARTI', N'Estratto conto', N'Kontoauszug', N'Statement of account', N'Extracto de cuenta', N'Relevé de compte', 0, 0, 0)
INSERT INTO TabCauParti (ID, CauIta, CauDeu, CauEng, CauEsp, CauFra, IsManual, IsHidden, Colonna) VALUES (N'SOLLEC', N'Sollecito', N'Mahnung', N'Payment reminder', N'Recordatorio de pago', N'Rappel de paiement', 0, 0, 0)
GO
-- TabArtTipi: the article types the code assigns by ID (IxriLin), with the control codes whose
-- first six characters the import matches (0F0103 ..., see Config.CodControl for the layout)
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'100 articolo prop', N'0F01030700         0000000000000', N'articolo prop', N'articolo prop', N'articolo prop', N'articolo prop', N'articolo prop')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'110 articolo prop no col', N'0B01030700         0000000000000', N'articolo prop no col', N'articolo prop no col', N'articolo prop no col', N'articolo prop no col', N'articolo prop no col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'120 articolo prop no mis-col', N'0901030700         0000000000000', N'articolo prop no mis-col', N'articolo prop no mis-col', N'articolo prop no mis-col', N'articolo prop no mis-col', N'articolo prop no mis-col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'150 articolo prop con compo', N'0F01030700         0000000000000', N'articolo prop con compo', N'articolo prop con compo', N'articolo prop con compo', N'articolo prop con compo', N'articolo prop con compo')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'200 articolo for', N'0F01030700         0000000000000', N'articolo for', N'articolo for', N'articolo for', N'articolo for', N'articolo for')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'210 articolo for no col', N'0B01030700         0000000000000', N'articolo for no col', N'articolo for no col', N'articolo for no col', N'articolo for no col', N'articolo for no col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'220 articolo for no mis-col', N'0901030700         0000000000000', N'articolo for no mis-col', N'articolo for no mis-col', N'articolo for no mis-col', N'articolo for no mis-col', N'articolo for no mis-col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'310 articolo raggr.proprio', N'0F02000700         0000000000000', N'articolo raggr.proprio', N'articolo raggr.proprio', N'articolo raggr.proprio', N'articolo raggr.proprio', N'articolo raggr.proprio')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'350 articolo raggr.prezzi', N'0F04000700         0000000000000', N'articolo raggr.prezzi', N'articolo raggr.prezzi', N'articolo raggr.prezzi', N'articolo raggr.prezzi', N'articolo raggr.prezzi')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'500 legno in blocchi', N'0F01030700         0000000000000', N'legno in blocchi', N'legno in blocchi', N'legno in blocchi', N'legno in blocchi', N'legno in blocchi')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'720 spese imponib iva', N'0920000700         1000000000000', N'spese imponib iva', N'spese imponib iva', N'spese imponib iva', N'spese imponib iva', N'spese imponib iva')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'721 spese iva esclusa', N'0920000704         1000000000000', N'spese iva esclusa', N'spese iva esclusa', N'spese iva esclusa', N'spese iva esclusa', N'spese iva esclusa')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'722 spese non fatt', N'0920000300         1000000000000', N'spese non fatt', N'spese non fatt', N'spese non fatt', N'spese non fatt', N'spese non fatt')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'750 sconto imponib Iva', N'0920000700        -1000000000000', N'sconto imponib Iva', N'sconto imponib Iva', N'sconto imponib Iva', N'sconto imponib Iva', N'sconto imponib Iva')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'751 sconto iva esclusa', N'0920000704        -1000000000000', N'sconto iva esclusa', N'sconto iva esclusa', N'sconto iva esclusa', N'sconto iva esclusa', N'sconto iva esclusa')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'752 sconto non fatt', N'0920000300        -1000000000000', N'sconto non fatt', N'sconto non fatt', N'sconto non fatt', N'sconto non fatt', N'sconto non fatt')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'790 blocco testo', N'0180000700         0000000000000', N'blocco testo', N'blocco testo', N'blocco testo', N'blocco testo', N'blocco testo')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'810 colleg prop', N'0F01000720         0000000000000', N'colleg prop', N'colleg prop', N'colleg prop', N'colleg prop', N'colleg prop')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'811 colleg prop no col', N'0B01000720         0000000000000', N'colleg prop no col', N'colleg prop no col', N'colleg prop no col', N'colleg prop no col', N'colleg prop no col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'812 colleg prop no mis-col', N'0901000720         0000000000000', N'colleg prop no mis-col', N'colleg prop no mis-col', N'colleg prop no mis-col', N'colleg prop no mis-col', N'colleg prop no mis-col')
INSERT INTO TabArtTipi (ID, CodControl, TipoIta, TipoDeu, TipoEng, TipoEsp, TipoFra) VALUES (N'831 colleg raggr.proprio', N'0F02000720         0000000000000', N'colleg raggr.proprio', N'colleg raggr.proprio', N'colleg raggr.proprio', N'colleg raggr.proprio', N'colleg raggr.proprio')
GO
-- '-' is the ID the documents store for no payment term, agent, carrier or delivery term
INSERT INTO TabPagamenti (ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, ScontoCond, [Scadenze#]) VALUES (N'-', N'-', N'-', N'-', N'-', N'-', 0, 0)
INSERT INTO TabAgenti (ID, Cognome, Nome, Provvigione1, Provvigione2) VALUES (N'-', N'-', NULL, 0, 0)
INSERT INTO TabVettori (ID, RagioneSoc) VALUES (N'-', N'-')
INSERT INTO TabPorto (ID, DescIta, DescDeu, DescEng, DescEsp, DescFra) VALUES (N'-', N'-', N'-', N'-', N'-', N'-')
GO
-- TabIva: the VAT codes Fatture and Ordini pick by ID (default, exempt, EU, San Marino,
-- Vatican, export, declaration of intent, split payment)
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'I20', N'Imponibile 20%', N'MwSt. 20%', N'VAT 20%', 20, 0, N'- ')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'E10', N'Esente art. 10', N'Steuerbefreit Art. 10', N'Exempt art. 10', 0, 0, N'N4')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'N41', N'Non imp. art. 41 DL 331/93', N'Innergemeinschaftliche Lieferung', N'Intra-EU supply', 0, 0, N'N3.2')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'N71', N'Non imp. art. 71 (Città del Vaticano)', N'Nicht steuerbar Vatikanstadt', N'Not taxable Vatican City', 0, 0, N'N3.4')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'N72', N'Non imp. art. 71 (San Marino)', N'Nicht steuerbar San Marino', N'Not taxable San Marino', 0, 0, N'N3.3')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'N81', N'Non imp. art. 8 c.1 lett. a', N'Ausfuhrlieferung', N'Export', 0, 0, N'N3.1')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'N82', N'Non imp. art. 8 c.1 lett. c', N'Absichtserklärung', N'Declaration of intent', 0, 0, N'N3.5')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'IS1', N'Scissione pagamenti 20%', N'Split Payment 20%', N'Split payment 20%', 20, 0, N'- ')
INSERT INTO TabIva (ID, IvaIta, IvaDeu, IvaEng, Aliquota, PercIndetraibile, NaturaIva) VALUES (N'IS2', N'Scissione pagamenti 10%', N'Split Payment 10%', N'Split payment 10%', 10, 0, N'- ')
GO
-- TabNazioni: the countries the code tests by name (ITALIA, DEUTSCHLAND) or by EU format (SM, VA)
INSERT INTO TabNazioni (NazioneID, NazEUFormat, DescInternaz) VALUES (N'IT', N'IT', N'ITALIA')
INSERT INTO TabNazioni (NazioneID, NazEUFormat, DescInternaz) VALUES (N'DE', N'DE', N'DEUTSCHLAND')
INSERT INTO TabNazioni (NazioneID, NazEUFormat, DescInternaz) VALUES (N'SM', N'SM', N'SAN MARINO')
INSERT INTO TabNazioni (NazioneID, NazEUFormat, DescInternaz) VALUES (N'VA', N'VA', N'CITTA DEL VATICANO')
GO
-- Ordini: the transport cause the orders preset (VENDITA)
INSERT INTO TabCauTrasp (ID, DescIta, DescDeu, DescEng, DescEsp, DescFra) VALUES (N'VENDITA', N'Vendita', N'Verkauf', N'Sale', N'Venta', N'Vente')
GO
-- Fatture: '-' is the ID the invoices store for no bank and no receipt type (the bank '-' has the
-- nation '-', so that it is never a customer's default bank)
INSERT INTO TabBanche (ID, BancaDesc, BancaNaz) VALUES (N'-', N'-', N'-')
INSERT INTO TabRicevute (ID, DescIta, DescDeu, DescEng) VALUES (N'-', N'-', N'-', N'-')
GO
-- IxriLin: supplier 0 is the company's own production; the legacy article import books the
-- articles it reads to it and needs its abbreviation (CliForSiglaID)
INSERT INTO Fornitori (ID, RagioneSoc, CliForSiglaID, Status) VALUES (0, N'Eigenwerk', N'EW', 0)
GO
