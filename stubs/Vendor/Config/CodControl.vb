' Stand-in for the vendor's class Config.CodControl: reads the article control code (the text column
' CodControl of TabArtTipi, ArtDetail and the document rows, up to 32 characters) into the flags and
' values the parts ask for.
'
' Layout read here. The fixed points come from the parts: characters 0-1 are a hex byte whose 0x08
' bit marks an article that is not a display stand, and the article types "0F0103…" (with size and
' colour), "0B…" (no colour), "09…" (no size or colour), "…0100…"/"…0200…" (linked / grouped) of
' IxriLin; characters 6-7 a hex byte whose 0x08 bit is the internet visibility (IxriLin);
' characters 18-19 the sign of the codes without quantity and price ("01200006011 0   00-1" in
' Stat); characters 20-23 the year stamped by the import. The rest follows the same hex-byte form.
'   0-1   hex  0x01 ArtModello, 0x02 ArtMisura, 0x04 ArtColore, 0x08 article (not a display stand)
'   2-3   hex  0x01 CodNormale, 0x02 CodRaggrArticoli, 0x04 CodRaggrPrezzi, 0x08 CodTesto,
'              0x10 CodImmMisure, 0x20 CodNoQtyPrezzo, 0x40 CodManualDesc, 0x80 CodBloccoTesto
'   4-5   hex  0x01 GestMagazzino, 0x02 GestPrezzi
'   6-7   hex  0x01 VisibileListino, 0x02 VisibileVendita, 0x04 VisibileFatturazione, 0x08 VisibileInternet
'   8-9   hex  0x01 CodNoPrezzo, 0x02 CancArticolo, 0x04 ArticoloEsclusoIva, 0x08 ArrotondAUnita,
'              0x10 Servizio, 0x20 LinkArticolo
'   10-11 QDefault (default quantity; blank = 0)
'   12-15 PercentSuSomma (percentage of the document total; blank = 0)
'   16-17 spare
'   18-19 Segno (-1, 0 or 1; blank = 0)
'   20-23 year
' Characters missing from a short code, or not hex/number, read as 0; DBNull or Nothing reads as "".
Imports System.Globalization

Namespace Config

    Public Class CodControl

        Private ReadOnly code As String

        Public Sub New(ByVal codControl As Object)
            If codControl Is Nothing OrElse codControl Is DBNull.Value Then
                code = ""
            Else
                code = CStr(codControl)
            End If
        End Sub

        Private Function Field(ByVal start As Integer, ByVal length As Integer) As String
            If code.Length <= start Then Return ""
            Return code.Substring(start, Math.Min(length, code.Length - start))
        End Function

        Private Function Flag(ByVal start As Integer, ByVal bit As Integer) As Boolean
            Dim b As Integer
            If Not Integer.TryParse(Field(start, 2).Trim(), NumberStyles.HexNumber, CultureInfo.InvariantCulture, b) Then Return False
            Return (b And bit) <> 0
        End Function

        Private Function Number(ByVal start As Integer, ByVal length As Integer) As Decimal
            Dim d As Decimal
            Decimal.TryParse(Field(start, length).Trim().Replace(","c, "."c), NumberStyles.Number, CultureInfo.InvariantCulture, d)
            Return d
        End Function

        Public ReadOnly Property ArtModello As Boolean
            Get
                Return Flag(0, &H1)
            End Get
        End Property

        Public ReadOnly Property ArtMisura As Boolean
            Get
                Return Flag(0, &H2)
            End Get
        End Property

        Public ReadOnly Property ArtColore As Boolean
            Get
                Return Flag(0, &H4)
            End Get
        End Property

        Public ReadOnly Property CodNormale As Boolean
            Get
                Return Flag(2, &H1)
            End Get
        End Property

        Public ReadOnly Property CodRaggrArticoli As Boolean
            Get
                Return Flag(2, &H2)
            End Get
        End Property

        Public ReadOnly Property CodRaggrPrezzi As Boolean
            Get
                Return Flag(2, &H4)
            End Get
        End Property

        Public ReadOnly Property CodTesto As Boolean
            Get
                Return Flag(2, &H8)
            End Get
        End Property

        Public ReadOnly Property CodImmMisure As Boolean
            Get
                Return Flag(2, &H10)
            End Get
        End Property

        Public ReadOnly Property CodNoQtyPrezzo As Boolean
            Get
                Return Flag(2, &H20)
            End Get
        End Property

        Public ReadOnly Property CodManualDesc As Boolean
            Get
                Return Flag(2, &H40)
            End Get
        End Property

        Public ReadOnly Property CodBloccoTesto As Boolean
            Get
                Return Flag(2, &H80)
            End Get
        End Property

        Public ReadOnly Property GestMagazzino As Boolean
            Get
                Return Flag(4, &H1)
            End Get
        End Property

        Public ReadOnly Property GestPrezzi As Boolean
            Get
                Return Flag(4, &H2)
            End Get
        End Property

        Public ReadOnly Property VisibileListino As Boolean
            Get
                Return Flag(6, &H1)
            End Get
        End Property

        Public ReadOnly Property VisibileVendita As Boolean
            Get
                Return Flag(6, &H2)
            End Get
        End Property

        Public ReadOnly Property VisibileFatturazione As Boolean
            Get
                Return Flag(6, &H4)
            End Get
        End Property

        Public ReadOnly Property VisibileInternet As Boolean
            Get
                Return Flag(6, &H8)
            End Get
        End Property

        Public ReadOnly Property CodNoPrezzo As Boolean
            Get
                Return Flag(8, &H1)
            End Get
        End Property

        Public ReadOnly Property CancArticolo As Boolean
            Get
                Return Flag(8, &H2)
            End Get
        End Property

        Public ReadOnly Property ArticoloEsclusoIva As Boolean
            Get
                Return Flag(8, &H4)
            End Get
        End Property

        Public ReadOnly Property ArrotondAUnita As Boolean
            Get
                Return Flag(8, &H8)
            End Get
        End Property

        Public ReadOnly Property Servizio As Boolean
            Get
                Return Flag(8, &H10)
            End Get
        End Property

        Public ReadOnly Property LinkArticolo As Boolean
            Get
                Return Flag(8, &H20)
            End Get
        End Property

        Public ReadOnly Property QDefault As Decimal
            Get
                Return Number(10, 2)
            End Get
        End Property

        Public ReadOnly Property PercentSuSomma As Decimal
            Get
                Return Number(12, 4)
            End Get
        End Property

        Public ReadOnly Property Segno As Decimal
            Get
                Return Number(18, 2)
            End Get
        End Property

    End Class

End Namespace
