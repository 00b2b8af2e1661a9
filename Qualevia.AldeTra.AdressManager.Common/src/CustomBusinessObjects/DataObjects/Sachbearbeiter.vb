Namespace CustomBusinessObjects.DataObjects
    ''' <summary>A row of table SB; like ADDRESS, each public property is a column of that type.</summary>
    Public Class Sachbearbeiter
        Inherits BindingObjectBase
        Implements ISachbearbeiter

        ''' <summary>
        ''' Backing fields, one per property and of the same type; the setters change them only
        ''' through SetField, and a new column should follow the same pattern.
        ''' </summary>
        Private _SB_ID As Integer
        Private _SB_AdrID As Integer
        Private _SB_Titel As String
        Private _SB_Name As String
        Private _SB_Strasse As String
        Private _SB_Postfach As String
        Private _SB_Land As String
        Private _SB_PLZ As String
        Private _SB_Ort As String
        Private _SB_Telefon1 As String
        Private _SB_Telefon2 As String
        Private _SB_Telefax As String
        Private _SB_Mobil As String
        Private _SB_Email As String
        Private _SB_Internet As String
        Private _SB_BriefAnrede As String
        Private _SB_Abteilung As String
        ''' <summary>
        ''' Held as text, not as a date, like GebDat of IADDRESS; the type has to match the SB
        ''' column, because AdrSbJoinTests compares each mapped property with the sample value
        ''' Muster gives for that property's type.
        ''' </summary>
        Private _SB_GebDat As String
        Private _SB_Hinweis As String
        Private _SB_BemerkungHoch As Boolean

        ''' <summary>
        ''' Key of the row. ADR.Akt_SB_ID points at it, and the address list's LEFT JOIN matches on
        ''' it, so an address whose Akt_SB_ID is 2 gets the SB row whose SB_ID is 2.
        ''' </summary>
        Public Property SB_ID As Integer Implements ISachbearbeiter.SB_ID
            Get
                Return _SB_ID
            End Get
            Set(value As Integer)
                ' Every setter hands its backing field and the new value to SetField of
                ' BindingObjectBase instead of assigning. ISachbearbeiter inherits
                ' INotifyPropertyChanged and this class declares no event of its own, so
                ' PropertyChanged comes from the base class.
                SetField(_SB_ID, value)
            End Set
        End Property

        ''' <summary>
        ''' The address this contact person belongs to. Several SB rows may share one SB_AdrID, as
        ''' both rows in the join test carry 1. The address's Akt_SB_ID decides which of them is
        ''' current, not this column.
        ''' </summary>
        Public Property SB_AdrID As Integer Implements ISachbearbeiter.SB_AdrID
            Get
                Return _SB_AdrID
            End Get
            Set(value As Integer)
                SetField(_SB_AdrID, value)
            End Set
        End Property

        Public Property SB_Titel As String Implements ISachbearbeiter.SB_Titel
            Get
                Return _SB_Titel
            End Get
            Set(value As String)
                SetField(_SB_Titel, value)
            End Set
        End Property

        Public Property SB_Name As String Implements ISachbearbeiter.SB_Name
            Get
                Return _SB_Name
            End Get
            Set(value As String)
                SetField(_SB_Name, value)
            End Set
        End Property

        Public Property SB_Strasse As String Implements ISachbearbeiter.SB_Strasse
            Get
                Return _SB_Strasse
            End Get
            Set(value As String)
                SetField(_SB_Strasse, value)
            End Set
        End Property

        Public Property SB_Postfach As String Implements ISachbearbeiter.SB_Postfach
            Get
                Return _SB_Postfach
            End Get
            Set(value As String)
                SetField(_SB_Postfach, value)
            End Set
        End Property

        ''' <summary>
        ''' The contact person has its own postal columns, separate from Strasse, Land, PLZ and Ort
        ''' of the address, so they can differ from the ADR row.
        ''' </summary>
        Public Property SB_Land As String Implements ISachbearbeiter.SB_Land
            Get
                Return _SB_Land
            End Get
            Set(value As String)
                SetField(_SB_Land, value)
            End Set
        End Property

        Public Property SB_PLZ As String Implements ISachbearbeiter.SB_PLZ
            Get
                Return _SB_PLZ
            End Get
            Set(value As String)
                SetField(_SB_PLZ, value)
            End Set
        End Property

        Public Property SB_Ort As String Implements ISachbearbeiter.SB_Ort
            Get
                Return _SB_Ort
            End Get
            Set(value As String)
                SetField(_SB_Ort, value)
            End Set
        End Property

        Public Property SB_Telefon1 As String Implements ISachbearbeiter.SB_Telefon1
            Get
                Return _SB_Telefon1
            End Get
            Set(value As String)
                SetField(_SB_Telefon1, value)
            End Set
        End Property

        Public Property SB_Telefon2 As String Implements ISachbearbeiter.SB_Telefon2
            Get
                Return _SB_Telefon2
            End Get
            Set(value As String)
                SetField(_SB_Telefon2, value)
            End Set
        End Property

        Public Property SB_Telefax As String Implements ISachbearbeiter.SB_Telefax
            Get
                Return _SB_Telefax
            End Get
            Set(value As String)
                SetField(_SB_Telefax, value)
            End Set
        End Property

        Public Property SB_Mobil As String Implements ISachbearbeiter.SB_Mobil
            Get
                Return _SB_Mobil
            End Get
            Set(value As String)
                SetField(_SB_Mobil, value)
            End Set
        End Property

        Public Property SB_Email As String Implements ISachbearbeiter.SB_Email
            Get
                Return _SB_Email
            End Get
            Set(value As String)
                SetField(_SB_Email, value)
            End Set
        End Property

        Public Property SB_Internet As String Implements ISachbearbeiter.SB_Internet
            Get
                Return _SB_Internet
            End Get
            Set(value As String)
                SetField(_SB_Internet, value)
            End Set
        End Property

        Public Property SB_BriefAnrede As String Implements ISachbearbeiter.SB_BriefAnrede
            Get
                Return _SB_BriefAnrede
            End Get
            Set(value As String)
                SetField(_SB_BriefAnrede, value)
            End Set
        End Property

        Public Property SB_Abteilung As String Implements ISachbearbeiter.SB_Abteilung
            Get
                Return _SB_Abteilung
            End Get
            Set(value As String)
                SetField(_SB_Abteilung, value)
            End Set
        End Property

        Public Property SB_GebDat As String Implements ISachbearbeiter.SB_GebDat
            Get
                Return _SB_GebDat
            End Get
            Set(value As String)
                SetField(_SB_GebDat, value)
            End Set
        End Property

        Public Property SB_Hinweis As String Implements ISachbearbeiter.SB_Hinweis
            Get
                Return _SB_Hinweis
            End Get
            Set(value As String)
                SetField(_SB_Hinweis, value)
            End Set
        End Property

        ''' <summary>
        ''' The only Boolean property. SB_ID and SB_AdrID are the only Integers, and every other
        ''' property is a String; the mapping test builds its expected value for each property from
        ''' these types.
        ''' </summary>
        Public Property SB_BemerkungHoch As Boolean Implements ISachbearbeiter.SB_BemerkungHoch
            Get
                Return _SB_BemerkungHoch
            End Get
            Set(value As Boolean)
                SetField(_SB_BemerkungHoch, value)
            End Set
        End Property
    End Class
End Namespace
