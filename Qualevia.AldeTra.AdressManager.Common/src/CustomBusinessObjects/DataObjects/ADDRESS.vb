Namespace CustomBusinessObjects.DataObjects
    ''' <summary>
    ''' A row of table ADR (all columns but the long text Bemerkung). The DAL copies the columns
    ''' into the public properties by name and writes the properties back under their names, so
    ''' each property is a column of that type.
    ''' </summary>
    Public Class ADDRESS
        Inherits BindingObjectBase
        Implements IADDRESS

        ''' <summary>
        ''' Each field is written only through SetField in its property's setter, so every change is
        ''' announced. Assigning a field directly would skip both PropertyChanging and
        ''' PropertyChanged.
        ''' </summary>
        Private _ID As Integer
        ''' <summary>
        ''' Until set, the fields hold their type defaults: 0 for Integer, False for Boolean and
        ''' Nothing for String.
        ''' </summary>
        Private _Edit As Boolean
        Private _Code As String
        Private _AdrNr As Integer
        Private _Suchname As String
        Private _Bezeichnung As String
        Private _Name1 As String
        Private _Name2 As String
        Private _Strasse As String
        Private _Postfach As String
        Private _Land As String
        Private _PLZ As String
        Private _Ort As String
        Private _Telefon1 As String
        Private _Ansprechpartner As String
        Private _Telefon2 As String
        Private _Mobil As String
        Private _EMail As String
        Private _Internet As String
        Private _BLZ As String
        Private _Bank As String
        Private _Konto As String
        Private _Bankeinzug As Boolean
        Private _Briefanrede As String
        Private _Hinweis As String
        Private _GebDat As String
        Private _BemerkungHoch As Boolean
        Private _SKZ1 As String
        Private _SKZ2 As String
        Private _SKZ3 As String
        Private _SKZ4 As String
        Private _dosbem As String
        ''' <summary>
        ''' Date is a value type, so an unset _Aktualisierung holds Date.MinValue, never Nothing.
        ''' </summary>
        Private _Aktualisierung As Date
        Private _LastUser As String
        Private _Akt_SB_ID As Integer
        Private _Farbkennung As String
        Private _ASID As Integer
        Private _ASVersion As Integer
        Private _ASGewerk As String
        Private _Feld1 As String
        Private _Feld2 As String
        Private _Feld3 As String
        Private _Feld4 As String
        Private _Telefax As String
        Private _Steuernummer As String
        Private _TypAdrID As Integer
        Private _Bemerkung_Text As String
        Private _TypBezeichnung As String
        Private _IBAN As String
        Private _BIC As String

        ''' <summary>
        ''' Implements binds each property to its IADDRESS member. Code that holds only the
        ''' interface, such as a joined row, therefore reaches these setters and their events.
        ''' </summary>
        Public Property ID As Integer Implements IADDRESS.ID
            Get
                Return _ID
            End Get
            Set(value As Integer)
                ' SetField infers T from the field and takes the field ByRef, so it can assign it
                ' between PropertyChanging and PropertyChanged. CallerMemberName supplies "ID",
                ' which keeps the event names equal to the property names; renaming a property
                ' renames its events too.
                SetField(_ID, value)
            End Set
        End Property

        Public Property Edit As Boolean Implements IADDRESS.Edit
            Get
                Return _Edit
            End Get
            Set(value As Boolean)
                ' There is no equality check. Setting Edit to False when it already is False still
                ' raises both events.
                SetField(_Edit, value)
            End Set
        End Property

        Public Property Code As String Implements IADDRESS.Code
            Get
                Return _Code
            End Get
            Set(value As String)
                ' Strings are stored exactly as given, Nothing included. No trimming, length or
                ' format check happens here.
                SetField(_Code, value)
            End Set
        End Property

        Public Property AdrNr As Integer Implements IADDRESS.AdrNr
            Get
                Return _AdrNr
            End Get
            Set(value As Integer)
                ' Each set raises PropertyChanging while the field still holds the old value, then
                ' writes the field, then raises PropertyChanged. Handlers of the first event can
                ' therefore read the old value through the getter.
                SetField(_AdrNr, value)
            End Set
        End Property

        Public Property Suchname As String Implements IADDRESS.Suchname
            Get
                Return _Suchname
            End Get
            Set(value As String)
                ' The sender of both events is this ADDRESS object, not any row that wraps it.
                ' Handlers attached to a row do not see these events.
                SetField(_Suchname, value)
            End Set
        End Property

        Public Property Bezeichnung As String Implements IADDRESS.Bezeichnung
            Get
                Return _Bezeichnung
            End Get
            Set(value As String)
                ' RaiseEvent with no subscribers does nothing, so an object with no change
                ' tracking attached simply stores the value.
                SetField(_Bezeichnung, value)
            End Set
        End Property

        Public Property Name1 As String Implements IADDRESS.Name1
            Get
                Return _Name1
            End Get
            Set(value As String)
                ' Handlers run synchronously on the calling thread. If a PropertyChanging handler
                ' throws, the set stops before the field is written.
                SetField(_Name1, value)
            End Set
        End Property

        Public Property Name2 As String Implements IADDRESS.Name2
            Get
                Return _Name2
            End Get
            Set(value As String)
                ' If a PropertyChanged handler throws, the field already holds the new value when
                ' the exception reaches the caller.
                SetField(_Name2, value)
            End Set
        End Property

        Public Property Strasse As String Implements IADDRESS.Strasse
            Get
                Return _Strasse
            End Get
            Set(value As String)
                SetField(_Strasse, value)
            End Set
        End Property

        Public Property Postfach As String Implements IADDRESS.Postfach
            Get
                Return _Postfach
            End Get
            Set(value As String)
                SetField(_Postfach, value)
            End Set
        End Property

        Public Property Land As String Implements IADDRESS.Land
            Get
                Return _Land
            End Get
            Set(value As String)
                SetField(_Land, value)
            End Set
        End Property

        Public Property PLZ As String Implements IADDRESS.PLZ
            Get
                Return _PLZ
            End Get
            Set(value As String)
                ' PLZ is kept as a String, so leading zeros stay intact; no numeric conversion
                ' happens here.
                SetField(_PLZ, value)
            End Set
        End Property

        Public Property Ort As String Implements IADDRESS.Ort
            Get
                Return _Ort
            End Get
            Set(value As String)
                SetField(_Ort, value)
            End Set
        End Property

        Public Property Telefon1 As String Implements IADDRESS.Telefon1
            Get
                Return _Telefon1
            End Get
            Set(value As String)
                SetField(_Telefon1, value)
            End Set
        End Property

        Public Property Ansprechpartner As String Implements IADDRESS.Ansprechpartner
            Get
                Return _Ansprechpartner
            End Get
            Set(value As String)
                SetField(_Ansprechpartner, value)
            End Set
        End Property

        Public Property Telefon2 As String Implements IADDRESS.Telefon2
            Get
                Return _Telefon2
            End Get
            Set(value As String)
                SetField(_Telefon2, value)
            End Set
        End Property

        Public Property Mobil As String Implements IADDRESS.Mobil
            Get
                Return _Mobil
            End Get
            Set(value As String)
                SetField(_Mobil, value)
            End Set
        End Property

        Public Property EMail As String Implements IADDRESS.EMail
            Get
                Return _EMail
            End Get
            Set(value As String)
                SetField(_EMail, value)
            End Set
        End Property

        Public Property Internet As String Implements IADDRESS.Internet
            Get
                Return _Internet
            End Get
            Set(value As String)
                SetField(_Internet, value)
            End Set
        End Property

        Public Property BLZ As String Implements IADDRESS.BLZ
            Get
                Return _BLZ
            End Get
            Set(value As String)
                SetField(_BLZ, value)
            End Set
        End Property

        Public Property Bank As String Implements IADDRESS.Bank
            Get
                Return _Bank
            End Get
            Set(value As String)
                SetField(_Bank, value)
            End Set
        End Property

        Public Property Konto As String Implements IADDRESS.Konto
            Get
                Return _Konto
            End Get
            Set(value As String)
                SetField(_Konto, value)
            End Set
        End Property

        Public Property Bankeinzug As Boolean Implements IADDRESS.Bankeinzug
            Get
                Return _Bankeinzug
            End Get
            Set(value As Boolean)
                ' For Boolean columns T is inferred as Boolean, so the events follow the same
                ' order as for the strings.
                SetField(_Bankeinzug, value)
            End Set
        End Property

        Public Property Briefanrede As String Implements IADDRESS.Briefanrede
            Get
                Return _Briefanrede
            End Get
            Set(value As String)
                SetField(_Briefanrede, value)
            End Set
        End Property

        Public Property Hinweis As String Implements IADDRESS.Hinweis
            Get
                Return _Hinweis
            End Get
            Set(value As String)
                SetField(_Hinweis, value)
            End Set
        End Property

        Public Property GebDat As String Implements IADDRESS.GebDat
            Get
                Return _GebDat
            End Get
            Set(value As String)
                ' GebDat is a String, not a Date, so any text is accepted here without parsing or
                ' a range check.
                SetField(_GebDat, value)
            End Set
        End Property

        Public Property BemerkungHoch As Boolean Implements IADDRESS.BemerkungHoch
            Get
                Return _BemerkungHoch
            End Get
            Set(value As Boolean)
                SetField(_BemerkungHoch, value)
            End Set
        End Property

        Public Property SKZ1 As String Implements IADDRESS.SKZ1
            Get
                Return _SKZ1
            End Get
            Set(value As String)
                SetField(_SKZ1, value)
            End Set
        End Property

        Public Property SKZ2 As String Implements IADDRESS.SKZ2
            Get
                Return _SKZ2
            End Get
            Set(value As String)
                SetField(_SKZ2, value)
            End Set
        End Property

        Public Property SKZ3 As String Implements IADDRESS.SKZ3
            Get
                Return _SKZ3
            End Get
            Set(value As String)
                SetField(_SKZ3, value)
            End Set
        End Property

        Public Property SKZ4 As String Implements IADDRESS.SKZ4
            Get
                Return _SKZ4
            End Get
            Set(value As String)
                SetField(_SKZ4, value)
            End Set
        End Property

        Public Property dosbem As String Implements IADDRESS.dosbem
            Get
                Return _dosbem
            End Get
            Set(value As String)
                SetField(_dosbem, value)
            End Set
        End Property

        Public Property Aktualisierung As Date Implements IADDRESS.Aktualisierung
            Get
                Return _Aktualisierung
            End Get
            Set(value As Date)
                ' No other setter here updates Aktualisierung or LastUser. They change only when
                ' assigned explicitly.
                SetField(_Aktualisierung, value)
            End Set
        End Property

        Public Property LastUser As String Implements IADDRESS.LastUser
            Get
                Return _LastUser
            End Get
            Set(value As String)
                SetField(_LastUser, value)
            End Set
        End Property

        Public Property Akt_SB_ID As Integer Implements IADDRESS.Akt_SB_ID
            Get
                Return _Akt_SB_ID
            End Get
            Set(value As Integer)
                ' This is a plain Integer; nothing in this class checks it against any contact
                ' person.
                SetField(_Akt_SB_ID, value)
            End Set
        End Property

        Public Property Farbkennung As String Implements IADDRESS.Farbkennung
            Get
                Return _Farbkennung
            End Get
            Set(value As String)
                SetField(_Farbkennung, value)
            End Set
        End Property

        Public Property ASID As Integer Implements IADDRESS.ASID
            Get
                Return _ASID
            End Get
            Set(value As Integer)
                SetField(_ASID, value)
            End Set
        End Property

        Public Property ASVersion As Integer Implements IADDRESS.ASVersion
            Get
                Return _ASVersion
            End Get
            Set(value As Integer)
                SetField(_ASVersion, value)
            End Set
        End Property

        Public Property ASGewerk As String Implements IADDRESS.ASGewerk
            Get
                Return _ASGewerk
            End Get
            Set(value As String)
                SetField(_ASGewerk, value)
            End Set
        End Property

        Public Property Feld1 As String Implements IADDRESS.Feld1
            Get
                Return _Feld1
            End Get
            Set(value As String)
                SetField(_Feld1, value)
            End Set
        End Property

        Public Property Feld2 As String Implements IADDRESS.Feld2
            Get
                Return _Feld2
            End Get
            Set(value As String)
                SetField(_Feld2, value)
            End Set
        End Property

        Public Property Feld3 As String Implements IADDRESS.Feld3
            Get
                Return _Feld3
            End Get
            Set(value As String)
                SetField(_Feld3, value)
            End Set
        End Property

        Public Property Feld4 As String Implements IADDRESS.Feld4
            Get
                Return _Feld4
            End Get
            Set(value As String)
                SetField(_Feld4, value)
            End Set
        End Property

        Public Property Telefax As String Implements IADDRESS.Telefax
            Get
                Return _Telefax
            End Get
            Set(value As String)
                SetField(_Telefax, value)
            End Set
        End Property

        Public Property Steuernummer As String Implements IADDRESS.Steuernummer
            Get
                Return _Steuernummer
            End Get
            Set(value As String)
                SetField(_Steuernummer, value)
            End Set
        End Property

        Public Property TypAdrID As Integer Implements IADDRESS.TypAdrID
            Get
                Return _TypAdrID
            End Get
            Set(value As Integer)
                ' Setting TypAdrID does not refresh TypBezeichnung; the two are stored
                ' independently.
                SetField(_TypAdrID, value)
            End Set
        End Property

        Public Property Bemerkung_Text As String Implements IADDRESS.Bemerkung_Text
            Get
                Return _Bemerkung_Text
            End Get
            Set(value As String)
                ' Stored like the other strings, with no length limit applied here.
                SetField(_Bemerkung_Text, value)
            End Set
        End Property

        Public Property TypBezeichnung As String Implements IADDRESS.TypBezeichnung
            Get
                Return _TypBezeichnung
            End Get
            Set(value As String)
                SetField(_TypBezeichnung, value)
            End Set
        End Property

        Public Property IBAN As String Implements IADDRESS.IBAN
            Get
                Return _IBAN
            End Get
            Set(value As String)
                ' IBAN and BIC are stored without any format or checksum test; any string reaches
                ' the field.
                SetField(_IBAN, value)
            End Set
        End Property

        Public Property BIC As String Implements IADDRESS.BIC
            Get
                Return _BIC
            End Get
            Set(value As String)
                SetField(_BIC, value)
            End Set
        End Property
    End Class
End Namespace
