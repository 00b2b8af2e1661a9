Namespace CustomBusinessObjects
    ''' <summary>
    ''' A row of the address list: an address joined with one of its contact persons (its current
    ''' SB in the address view, each SB in the SB views) or with none. Every address and SB column
    ''' is a property of the row under its own name (grid columns, sort, bindings); setting it sets
    ''' the inner object, whose change tracking then records it. Setting an SB column on a row
    ''' without SB raises InnerNullReference first, so a handler can attach a new SB.
    ''' </summary>
    Public Class AdrSbJoin
        Inherits BindingObjectBase

        ''' <summary>
        ''' Set only in the constructor, so a row stays bound to one address for its whole life.
        ''' Every address column reads and writes through this field, so it must not be Nothing, or
        ''' those calls throw NullReferenceException.
        ''' </summary>
        Private ReadOnly _ADDRESS As IADDRESS
        ''' <summary>
        ''' Nothing for a row without a contact person. It can be replaced at any time through
        ''' Sachbearbeiter, including by an InnerNullReference handler while an SB column is being
        ''' set.
        ''' </summary>
        Private _Sachbearbeiter As ISachbearbeiter

        ''' <summary>
        ''' The row stores no column values of its own; it only keeps the two objects it is given.
        ''' Each read therefore shows the inner objects' current state, and each write changes them.
        ''' Passing Nothing for parSB makes the SB columns read as type defaults and makes their
        ''' setters raise InnerNullReference.
        ''' </summary>
        Public Sub New(ByVal parAdresse As IADDRESS, ByVal parSB As ISachbearbeiter)
            _ADDRESS = parAdresse
            _Sachbearbeiter = parSB
        End Sub

        ''' <summary>
        ''' Hidden from property browsing so the inner object does not show up as a column of its
        ''' own. Its values are reached through the flat properties below.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property ADDRESS As IADDRESS
            Get
                Return _ADDRESS
            End Get
        End Property

        ''' <summary>
        ''' Setting this raises no event. After a contact person is attached or swapped, bound SB_
        ''' columns show the new values only once PropertyChanged is raised for them, for example
        ''' through RaisePropertyChangedEvent.
        ''' </summary>
        <Browsable(False)>
        Public Property Sachbearbeiter As ISachbearbeiter
            Get
                Return _Sachbearbeiter
            End Get
            Set(value As ISachbearbeiter)
                _Sachbearbeiter = value
            End Set
        End Property

        ''' <summary>
        ''' Raises InnerNullReference only when no contact person is attached, and then tests the
        ''' field again. A handler that assigns Sachbearbeiter on the sending row during the event
        ''' therefore lets the pending set go through. If the handler attaches nothing, the result
        ''' is False and the calling setter drops the value. Only setters call this; getters test
        ''' the field directly, so reading a row without an SB never raises the event.
        ''' </summary>
        Private Function HasSB() As Boolean
            If _Sachbearbeiter Is Nothing Then RaiseInnerNullReference()
            Return _Sachbearbeiter IsNot Nothing
        End Function

        ''' <summary>
        ''' Address columns read the inner address on every call, so a value changed directly on the
        ''' address shows here too. The row raises no event for such a change.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return _ADDRESS.ID
            End Get
            Set(value As Integer)
                ' The inner setter runs first and does its own notification on the inner object.
                ' Only then does the row raise PropertyChanged, so handlers on the row already
                ' read the new value. The row raises no PropertyChanging of its own.
                _ADDRESS.ID = value : RaisePropertyChangedEvent("ID")
            End Set
        End Property

        ''' <summary>
        ''' Edit is an ordinary address column here: setting it on the row only writes the Boolean
        ''' to the address and has no other effect in this class.
        ''' </summary>
        Public Property Edit As Boolean
            Get
                Return _ADDRESS.Edit
            End Get
            Set(value As Boolean)
                _ADDRESS.Edit = value : RaisePropertyChangedEvent("Edit")
            End Set
        End Property

        ''' <summary>
        ''' The name passed to RaisePropertyChangedEvent must equal the property name exactly. If it
        ''' does not, controls and sorting bound to this column do not learn of the change.
        ''' </summary>
        Public Property Code As String
            Get
                Return _ADDRESS.Code
            End Get
            Set(value As String)
                _ADDRESS.Code = value : RaisePropertyChangedEvent("Code")
            End Set
        End Property

        ''' <summary>
        ''' The row raises PropertyChanged even when the new value equals the old one, so setting a
        ''' column to itself still notifies bound controls.
        ''' </summary>
        Public Property AdrNr As Integer
            Get
                Return _ADDRESS.AdrNr
            End Get
            Set(value As Integer)
                _ADDRESS.AdrNr = value : RaisePropertyChangedEvent("AdrNr")
            End Set
        End Property

        ''' <summary>
        ''' Strings pass through unchanged, Nothing included. The row adds no trimming or validation
        ''' before handing the value to the address.
        ''' </summary>
        Public Property Suchname As String
            Get
                Return _ADDRESS.Suchname
            End Get
            Set(value As String)
                _ADDRESS.Suchname = value : RaisePropertyChangedEvent("Suchname")
            End Set
        End Property

        Public Property Bezeichnung As String
            Get
                Return _ADDRESS.Bezeichnung
            End Get
            Set(value As String)
                _ADDRESS.Bezeichnung = value : RaisePropertyChangedEvent("Bezeichnung")
            End Set
        End Property

        Public Property Name1 As String
            Get
                Return _ADDRESS.Name1
            End Get
            Set(value As String)
                _ADDRESS.Name1 = value : RaisePropertyChangedEvent("Name1")
            End Set
        End Property

        Public Property Name2 As String
            Get
                Return _ADDRESS.Name2
            End Get
            Set(value As String)
                _ADDRESS.Name2 = value : RaisePropertyChangedEvent("Name2")
            End Set
        End Property

        Public Property Strasse As String
            Get
                Return _ADDRESS.Strasse
            End Get
            Set(value As String)
                _ADDRESS.Strasse = value : RaisePropertyChangedEvent("Strasse")
            End Set
        End Property

        Public Property Postfach As String
            Get
                Return _ADDRESS.Postfach
            End Get
            Set(value As String)
                _ADDRESS.Postfach = value : RaisePropertyChangedEvent("Postfach")
            End Set
        End Property

        Public Property Land As String
            Get
                Return _ADDRESS.Land
            End Get
            Set(value As String)
                _ADDRESS.Land = value : RaisePropertyChangedEvent("Land")
            End Set
        End Property

        Public Property PLZ As String
            Get
                Return _ADDRESS.PLZ
            End Get
            Set(value As String)
                _ADDRESS.PLZ = value : RaisePropertyChangedEvent("PLZ")
            End Set
        End Property

        Public Property Ort As String
            Get
                Return _ADDRESS.Ort
            End Get
            Set(value As String)
                _ADDRESS.Ort = value : RaisePropertyChangedEvent("Ort")
            End Set
        End Property

        Public Property Telefon1 As String
            Get
                Return _ADDRESS.Telefon1
            End Get
            Set(value As String)
                _ADDRESS.Telefon1 = value : RaisePropertyChangedEvent("Telefon1")
            End Set
        End Property

        ''' <summary>
        ''' This is a column of the address itself and has no link to the SB columns. Setting it
        ''' leaves the row's contact person untouched.
        ''' </summary>
        Public Property Ansprechpartner As String
            Get
                Return _ADDRESS.Ansprechpartner
            End Get
            Set(value As String)
                _ADDRESS.Ansprechpartner = value : RaisePropertyChangedEvent("Ansprechpartner")
            End Set
        End Property

        Public Property Telefon2 As String
            Get
                Return _ADDRESS.Telefon2
            End Get
            Set(value As String)
                _ADDRESS.Telefon2 = value : RaisePropertyChangedEvent("Telefon2")
            End Set
        End Property

        Public Property Mobil As String
            Get
                Return _ADDRESS.Mobil
            End Get
            Set(value As String)
                _ADDRESS.Mobil = value : RaisePropertyChangedEvent("Mobil")
            End Set
        End Property

        Public Property EMail As String
            Get
                Return _ADDRESS.EMail
            End Get
            Set(value As String)
                _ADDRESS.EMail = value : RaisePropertyChangedEvent("EMail")
            End Set
        End Property

        Public Property Internet As String
            Get
                Return _ADDRESS.Internet
            End Get
            Set(value As String)
                _ADDRESS.Internet = value : RaisePropertyChangedEvent("Internet")
            End Set
        End Property

        Public Property BLZ As String
            Get
                Return _ADDRESS.BLZ
            End Get
            Set(value As String)
                _ADDRESS.BLZ = value : RaisePropertyChangedEvent("BLZ")
            End Set
        End Property

        Public Property Bank As String
            Get
                Return _ADDRESS.Bank
            End Get
            Set(value As String)
                _ADDRESS.Bank = value : RaisePropertyChangedEvent("Bank")
            End Set
        End Property

        Public Property Konto As String
            Get
                Return _ADDRESS.Konto
            End Get
            Set(value As String)
                _ADDRESS.Konto = value : RaisePropertyChangedEvent("Konto")
            End Set
        End Property

        ''' <summary>
        ''' Unlike SB_BemerkungHoch, this Boolean never falls back to False for a missing object,
        ''' because the address is always present.
        ''' </summary>
        Public Property Bankeinzug As Boolean
            Get
                Return _ADDRESS.Bankeinzug
            End Get
            Set(value As Boolean)
                _ADDRESS.Bankeinzug = value : RaisePropertyChangedEvent("Bankeinzug")
            End Set
        End Property

        Public Property Briefanrede As String
            Get
                Return _ADDRESS.Briefanrede
            End Get
            Set(value As String)
                _ADDRESS.Briefanrede = value : RaisePropertyChangedEvent("Briefanrede")
            End Set
        End Property

        Public Property Hinweis As String
            Get
                Return _ADDRESS.Hinweis
            End Get
            Set(value As String)
                _ADDRESS.Hinweis = value : RaisePropertyChangedEvent("Hinweis")
            End Set
        End Property

        Public Property GebDat As String
            Get
                Return _ADDRESS.GebDat
            End Get
            Set(value As String)
                _ADDRESS.GebDat = value : RaisePropertyChangedEvent("GebDat")
            End Set
        End Property

        Public Property BemerkungHoch As Boolean
            Get
                Return _ADDRESS.BemerkungHoch
            End Get
            Set(value As Boolean)
                _ADDRESS.BemerkungHoch = value : RaisePropertyChangedEvent("BemerkungHoch")
            End Set
        End Property

        Public Property SKZ1 As String
            Get
                Return _ADDRESS.SKZ1
            End Get
            Set(value As String)
                _ADDRESS.SKZ1 = value : RaisePropertyChangedEvent("SKZ1")
            End Set
        End Property

        Public Property SKZ2 As String
            Get
                Return _ADDRESS.SKZ2
            End Get
            Set(value As String)
                _ADDRESS.SKZ2 = value : RaisePropertyChangedEvent("SKZ2")
            End Set
        End Property

        Public Property SKZ3 As String
            Get
                Return _ADDRESS.SKZ3
            End Get
            Set(value As String)
                _ADDRESS.SKZ3 = value : RaisePropertyChangedEvent("SKZ3")
            End Set
        End Property

        Public Property SKZ4 As String
            Get
                Return _ADDRESS.SKZ4
            End Get
            Set(value As String)
                _ADDRESS.SKZ4 = value : RaisePropertyChangedEvent("SKZ4")
            End Set
        End Property

        Public Property dosbem As String
            Get
                Return _ADDRESS.dosbem
            End Get
            Set(value As String)
                _ADDRESS.dosbem = value : RaisePropertyChangedEvent("dosbem")
            End Set
        End Property

        ''' <summary>
        ''' Date is a value type, so this getter always returns a date and never Nothing. No other
        ''' setter in this class stamps Aktualisierung or LastUser; they change only when set
        ''' explicitly.
        ''' </summary>
        Public Property Aktualisierung As Date
            Get
                Return _ADDRESS.Aktualisierung
            End Get
            Set(value As Date)
                _ADDRESS.Aktualisierung = value : RaisePropertyChangedEvent("Aktualisierung")
            End Set
        End Property

        Public Property LastUser As String
            Get
                Return _ADDRESS.LastUser
            End Get
            Set(value As String)
                _ADDRESS.LastUser = value : RaisePropertyChangedEvent("LastUser")
            End Set
        End Property

        ''' <summary>
        ''' Setting this only writes the number on the address. The row's Sachbearbeiter is not
        ''' swapped to match, so the SB_ columns keep showing the contact person the row already
        ''' holds.
        ''' </summary>
        Public Property Akt_SB_ID As Integer
            Get
                Return _ADDRESS.Akt_SB_ID
            End Get
            Set(value As Integer)
                _ADDRESS.Akt_SB_ID = value : RaisePropertyChangedEvent("Akt_SB_ID")
            End Set
        End Property

        Public Property Farbkennung As String
            Get
                Return _ADDRESS.Farbkennung
            End Get
            Set(value As String)
                _ADDRESS.Farbkennung = value : RaisePropertyChangedEvent("Farbkennung")
            End Set
        End Property

        Public Property ASID As Integer
            Get
                Return _ADDRESS.ASID
            End Get
            Set(value As Integer)
                _ADDRESS.ASID = value : RaisePropertyChangedEvent("ASID")
            End Set
        End Property

        Public Property ASVersion As Integer
            Get
                Return _ADDRESS.ASVersion
            End Get
            Set(value As Integer)
                _ADDRESS.ASVersion = value : RaisePropertyChangedEvent("ASVersion")
            End Set
        End Property

        Public Property ASGewerk As String
            Get
                Return _ADDRESS.ASGewerk
            End Get
            Set(value As String)
                _ADDRESS.ASGewerk = value : RaisePropertyChangedEvent("ASGewerk")
            End Set
        End Property

        Public Property Feld1 As String
            Get
                Return _ADDRESS.Feld1
            End Get
            Set(value As String)
                _ADDRESS.Feld1 = value : RaisePropertyChangedEvent("Feld1")
            End Set
        End Property

        Public Property Feld2 As String
            Get
                Return _ADDRESS.Feld2
            End Get
            Set(value As String)
                _ADDRESS.Feld2 = value : RaisePropertyChangedEvent("Feld2")
            End Set
        End Property

        Public Property Feld3 As String
            Get
                Return _ADDRESS.Feld3
            End Get
            Set(value As String)
                _ADDRESS.Feld3 = value : RaisePropertyChangedEvent("Feld3")
            End Set
        End Property

        Public Property Feld4 As String
            Get
                Return _ADDRESS.Feld4
            End Get
            Set(value As String)
                _ADDRESS.Feld4 = value : RaisePropertyChangedEvent("Feld4")
            End Set
        End Property

        Public Property Telefax As String
            Get
                Return _ADDRESS.Telefax
            End Get
            Set(value As String)
                _ADDRESS.Telefax = value : RaisePropertyChangedEvent("Telefax")
            End Set
        End Property

        Public Property Steuernummer As String
            Get
                Return _ADDRESS.Steuernummer
            End Get
            Set(value As String)
                _ADDRESS.Steuernummer = value : RaisePropertyChangedEvent("Steuernummer")
            End Set
        End Property

        ''' <summary>
        ''' TypAdrID and TypBezeichnung are separate columns. Setting one here does not update the
        ''' other.
        ''' </summary>
        Public Property TypAdrID As Integer
            Get
                Return _ADDRESS.TypAdrID
            End Get
            Set(value As Integer)
                _ADDRESS.TypAdrID = value : RaisePropertyChangedEvent("TypAdrID")
            End Set
        End Property

        Public Property Bemerkung_Text As String
            Get
                Return _ADDRESS.Bemerkung_Text
            End Get
            Set(value As String)
                _ADDRESS.Bemerkung_Text = value : RaisePropertyChangedEvent("Bemerkung_Text")
            End Set
        End Property

        Public Property TypBezeichnung As String
            Get
                Return _ADDRESS.TypBezeichnung
            End Get
            Set(value As String)
                _ADDRESS.TypBezeichnung = value : RaisePropertyChangedEvent("TypBezeichnung")
            End Set
        End Property

        Public Property IBAN As String
            Get
                Return _ADDRESS.IBAN
            End Get
            Set(value As String)
                _ADDRESS.IBAN = value : RaisePropertyChangedEvent("IBAN")
            End Set
        End Property

        Public Property BIC As String
            Get
                Return _ADDRESS.BIC
            End Get
            Set(value As String)
                _ADDRESS.BIC = value : RaisePropertyChangedEvent("BIC")
            End Set
        End Property

        ''' <summary>
        ''' For an Integer property, If with Nothing yields 0, so a row without an SB reads 0. An
        ''' attached SB whose SB_ID is 0 reads the same, so test Sachbearbeiter Is Nothing to tell
        ''' the two cases apart.
        ''' </summary>
        Public Property SB_ID As Integer
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_ID)
            End Get
            Set(value As Integer)
                ' In a single-line If, both statements after Then belong to it. PropertyChanged is
                ' therefore raised only when the value was actually written; on a row left without
                ' an SB the value is lost and no event fires.
                If HasSB() Then _Sachbearbeiter.SB_ID = value : RaisePropertyChangedEvent("SB_ID")
            End Set
        End Property

        ''' <summary>
        ''' Setting this changes only the contact person's own field. The row's ADDRESS stays the
        ''' same object, and nothing here checks the value against ID.
        ''' </summary>
        Public Property SB_AdrID As Integer
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_AdrID)
            End Get
            Set(value As Integer)
                ' Each SB setter calls HasSB afresh. Setting three SB columns on a row without an
                ' SB therefore raises InnerNullReference up to three times, stopping once a
                ' handler attaches a contact person.
                If HasSB() Then _Sachbearbeiter.SB_AdrID = value : RaisePropertyChangedEvent("SB_AdrID")
            End Set
        End Property

        Public Property SB_Titel As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Titel)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Titel = value : RaisePropertyChangedEvent("SB_Titel")
            End Set
        End Property

        ''' <summary>
        ''' String SB columns return Nothing for a row without an SB, the same as an attached SB
        ''' whose value is Nothing.
        ''' </summary>
        Public Property SB_Name As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Name)
            End Get
            Set(value As String)
                ' Example for a row built with parSB Nothing and SB_Name set to a name. HasSB
                ' raises InnerNullReference; if a handler sets the row's Sachbearbeiter, HasSB
                ' returns True, the name is written to the new SB and PropertyChanged("SB_Name")
                ' follows. Without such a handler, nothing is written and no event fires.
                If HasSB() Then _Sachbearbeiter.SB_Name = value : RaisePropertyChangedEvent("SB_Name")
            End Set
        End Property

        Public Property SB_Strasse As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Strasse)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Strasse = value : RaisePropertyChangedEvent("SB_Strasse")
            End Set
        End Property

        Public Property SB_Postfach As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Postfach)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Postfach = value : RaisePropertyChangedEvent("SB_Postfach")
            End Set
        End Property

        Public Property SB_Land As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Land)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Land = value : RaisePropertyChangedEvent("SB_Land")
            End Set
        End Property

        Public Property SB_PLZ As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_PLZ)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_PLZ = value : RaisePropertyChangedEvent("SB_PLZ")
            End Set
        End Property

        Public Property SB_Ort As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Ort)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Ort = value : RaisePropertyChangedEvent("SB_Ort")
            End Set
        End Property

        Public Property SB_Telefon1 As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Telefon1)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Telefon1 = value : RaisePropertyChangedEvent("SB_Telefon1")
            End Set
        End Property

        Public Property SB_Telefon2 As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Telefon2)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Telefon2 = value : RaisePropertyChangedEvent("SB_Telefon2")
            End Set
        End Property

        Public Property SB_Telefax As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Telefax)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Telefax = value : RaisePropertyChangedEvent("SB_Telefax")
            End Set
        End Property

        Public Property SB_Mobil As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Mobil)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Mobil = value : RaisePropertyChangedEvent("SB_Mobil")
            End Set
        End Property

        Public Property SB_Email As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Email)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Email = value : RaisePropertyChangedEvent("SB_Email")
            End Set
        End Property

        Public Property SB_Internet As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Internet)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Internet = value : RaisePropertyChangedEvent("SB_Internet")
            End Set
        End Property

        ''' <summary>
        ''' SB_BriefAnrede belongs to the contact person and is separate from the address's
        ''' Briefanrede. The row never copies one into the other.
        ''' </summary>
        Public Property SB_BriefAnrede As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_BriefAnrede)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_BriefAnrede = value : RaisePropertyChangedEvent("SB_BriefAnrede")
            End Set
        End Property

        Public Property SB_Abteilung As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Abteilung)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Abteilung = value : RaisePropertyChangedEvent("SB_Abteilung")
            End Set
        End Property

        ''' <summary>
        ''' Like GebDat on the address, this is a String, so the row does no date parsing or range
        ''' check.
        ''' </summary>
        Public Property SB_GebDat As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_GebDat)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_GebDat = value : RaisePropertyChangedEvent("SB_GebDat")
            End Set
        End Property

        Public Property SB_Hinweis As String
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_Hinweis)
            End Get
            Set(value As String)
                If HasSB() Then _Sachbearbeiter.SB_Hinweis = value : RaisePropertyChangedEvent("SB_Hinweis")
            End Set
        End Property

        ''' <summary>
        ''' Nothing converted to Boolean is False, so a row without an SB reads False here, the same
        ''' as an SB whose flag is off.
        ''' </summary>
        Public Property SB_BemerkungHoch As Boolean
            Get
                Return If(_Sachbearbeiter Is Nothing, Nothing, _Sachbearbeiter.SB_BemerkungHoch)
            End Get
            Set(value As Boolean)
                If HasSB() Then _Sachbearbeiter.SB_BemerkungHoch = value : RaisePropertyChangedEvent("SB_BemerkungHoch")
            End Set
        End Property
    End Class
End Namespace
