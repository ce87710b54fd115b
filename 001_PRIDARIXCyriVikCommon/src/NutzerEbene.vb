''' <summary>
''' The values are powers of two but the enum has no Flags attribute, so ToString of Datenbank Or
''' KundenNr gives "6".
''' </summary>
Public Enum NutzerEbene

  Unbekannt = 0

  ''' <summary>
  ''' Kein OwnerKZ = Herstellerfremd
  ''' </summary>
  Benutzer = 1

  ''' <summary>
  ''' OwnerKZ gesetzt = herstellerspeziallisiert,
  ''' Optionale Länderkennung = landautonom,
  ''' Optionale Kundennr = kundenspezifisch
  ''' </summary>
  Datenbank = 2

  ''' <summary>
  ''' Kundennr vorhanden = kundenspezifisch flag
  ''' KundenNr hat nur Sinn bei vorhandener Datenbankebene
  ''' </summary>
  KundenNr = 4

  ' The same levels under the names the options' number generator gives them: the user's own
  ' numbers, the database's, the customer's.
  Privat = Benutzer
  Lokal = Datenbank
  [Global] = KundenNr

End Enum
