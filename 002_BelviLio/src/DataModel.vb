''' <summary>
''' Declares a set of sealed data-holder classes nested inside DataModel, which has no members of
''' its own. DocumentRecord sits at the center. It points to one LinkedRecord, one ContactInfo and
''' one Tag, and holds an array of ValueEntry. BatchRecord holds an array of DocumentRecord,
''' LinkedRecord reaches an ExtendedDetails and an ItemDetails, and each ValueEntry reaches a
''' Marker. Only DocumentRecord and ItemDetails expose Get/Set method pairs, and each pair reads or
''' overwrites one private field directly with no validation, conversion or copying. No class
''' declares a constructor, so every field starts at its language default: Nothing for strings,
''' objects and arrays, and zero for integers.
''' </summary>
Public NotInheritable Class DataModel
    ''' <summary>
    ''' Holds counts, a status and message, and the array of DocumentRecord for one batch.
    ''' _itemCount and _totalCount are separate fields, and nothing here keeps either of them equal
    ''' to the array's length.
    ''' </summary>
    Public NotInheritable Class BatchRecord
        Private _id As String

        Private _name As String

        ''' <summary>
        ''' Integer fields start at 0 rather than Nothing, so an unset count holds the same value as
        ''' a real count of zero.
        ''' </summary>
        Private _itemCount As Integer

        Private _status As String

        Private _message As String

        Private _totalCount As Integer

        ''' <summary>
        ''' Array field that stays Nothing until assigned, which is distinct from an array of zero
        ''' length, so code walking it must handle both cases.
        ''' </summary>
        Private _documents() As DataModel.DocumentRecord

    End Class

    ''' <summary>
    ''' Carries descriptive text plus many loosely typed slots. The As Object fields accept any
    ''' value, and value types such as Integer are boxed on assignment, so readers must cast and
    ''' check the type themselves.
    ''' </summary>
    Public NotInheritable Class DocumentRecord
        Private _title As String

        Private _subtitle As String

        Private _author As String

        Private _publisher As String

        Private _language As String

        Private _genre As String

        Private _isbn As String

        Private _edition As String

        Private _cover As Object

        Private _summary As String

        Private _notes As String

        ''' <summary>
        ''' Single reference to a LinkedRecord, which in turn reaches the detail classes. Assigning
        ''' it shares the object rather than copying it, so changes made through another holder of
        ''' the same instance are visible here.
        ''' </summary>
        Private _link As DataModel.LinkedRecord

        ''' <summary>
        ''' Entries keep the order of the assigned array, and the _position value inside each
        ''' ValueEntry is separate and not kept in step with its index.
        ''' </summary>
        Private _entries() As DataModel.ValueEntry

        ''' <summary>
        ''' Elements are typed Object, so one array may mix strings, boxed numbers, other records or
        ''' Nothing.
        ''' </summary>
        Private _parameters() As Object

        Private _source As String

        Private _location As String

        Private _category As String

        Private _series As String

        Private _rating As String

        ''' <summary>
        ''' _year and _rating are plain strings, and no parsing or range check is done, so
        ''' non-numeric text is stored as readily as digits.
        ''' </summary>
        Private _year As String

        Private _format As String

        Private _contact As DataModel.ContactInfo

        Private _payload As Object

        Private _region As String

        Private _code As String

        Private _channel As String

        Private _extra As Object

        Private _attachment As Object

        Private _reference As Object

        Private _fallback As Object

        Private _label As String

        Private _secondary As Object

        Private _tertiary As Object

        Private _defaultValue As Object

        Private _token As Object

        Private _snapshot As Object

        Private _remark As String

        ''' <summary>
        ''' The Tag is a name/value string pair, built the same way as Marker, which is reached
        ''' through ValueEntry instead.
        ''' </summary>
        Private _badge As DataModel.Tag

        ''' <summary>
        ''' Each Get/Set pair in this class has the same shape: the getter returns the field as it
        ''' stands, and the setter overwrites it unconditionally, accepting Nothing and empty
        ''' strings alike.
        ''' </summary>
        Public Function GetTitle() As String
            Return _title
        End Function

        Public Sub SetTitle(value As String)
            _title = value
        End Sub

        Public Function GetSubtitle() As String
            Return _subtitle
        End Function

        Public Sub SetSubtitle(value As String)
            _subtitle = value
        End Sub

        Public Function GetAuthor() As String
            Return _author
        End Function

        Public Sub SetAuthor(value As String)
            _author = value
        End Sub

        Public Function GetPublisher() As String
            Return _publisher
        End Function

        Public Sub SetPublisher(value As String)
            _publisher = value
        End Sub

        Public Function GetLanguage() As String
            Return _language
        End Function

        Public Sub SetLanguage(value As String)
            _language = value
        End Sub

        Public Function GetGenre() As String
            Return _genre
        End Function

        Public Sub SetGenre(value As String)
            _genre = value
        End Sub

        Public Function GetIsbn() As String
            Return _isbn
        End Function

        ''' <summary>
        ''' Stored verbatim, with no checksum, length or character test.
        ''' </summary>
        Public Sub SetIsbn(value As String)
            _isbn = value
        End Sub

        Public Function GetEdition() As String
            Return _edition
        End Function

        Public Sub SetEdition(value As String)
            _edition = value
        End Sub

        Public Function GetCover() As Object
            Return _cover
        End Function

        Public Sub SetCover(value As Object)
            _cover = value
        End Sub

        Public Function GetSummary() As String
            Return _summary
        End Function

        Public Sub SetSummary(value As String)
            _summary = value
        End Sub

        Public Function GetNotes() As String
            Return _notes
        End Function

        Public Sub SetNotes(value As String)
            _notes = value
        End Sub

        Public Function GetLink() As DataModel.LinkedRecord
            Return _link
        End Function

        Public Sub SetLink(value As DataModel.LinkedRecord)
            _link = value
        End Sub

        ''' <summary>
        ''' Returns the stored array reference itself, not a copy, so a caller that replaces an
        ''' element, for example entries(0) = other, changes this record's contents too.
        ''' </summary>
        Public Function GetEntries() As DataModel.ValueEntry()
            Return _entries
        End Function

        ''' <summary>
        ''' Keeps the caller's array reference, so later edits the caller makes to that array show
        ''' up through GetEntries, and passing Nothing clears the slot.
        ''' </summary>
        Public Sub SetEntries(value As DataModel.ValueEntry())
            _entries = value
        End Sub

        ''' <summary>
        ''' Follows the same reference behaviour as GetEntries, and each returned element may hold a
        ''' different runtime type.
        ''' </summary>
        Public Function GetParameters() As Object()
            Return _parameters
        End Function

        Public Sub SetParameters(value As Object())
            _parameters = value
        End Sub

        Public Function GetSource() As String
            Return _source
        End Function

        Public Sub SetSource(value As String)
            _source = value
        End Sub

        Public Function GetLocation() As String
            Return _location
        End Function

        Public Sub SetLocation(value As String)
            _location = value
        End Sub

        Public Function GetCategory() As String
            Return _category
        End Function

        Public Sub SetCategory(value As String)
            _category = value
        End Sub

        Public Function GetSeries() As String
            Return _series
        End Function

        Public Sub SetSeries(value As String)
            _series = value
        End Sub

        Public Function GetRating() As String
            Return _rating
        End Function

        Public Sub SetRating(value As String)
            _rating = value
        End Sub

        Public Function GetYear() As String
            Return _year
        End Function

        Public Sub SetYear(value As String)
            _year = value
        End Sub

        Public Function GetFormat() As String
            Return _format
        End Function

        Public Sub SetFormat(value As String)
            _format = value
        End Sub

        Public Function GetContact() As DataModel.ContactInfo
            Return _contact
        End Function

        ''' <summary>
        ''' Stores the shared ContactInfo instance, so the same contact object can be attached to
        ''' several documents at once.
        ''' </summary>
        Public Sub SetContact(value As DataModel.ContactInfo)
            _contact = value
        End Sub

        Public Function GetPayload() As Object
            Return _payload
        End Function

        Public Sub SetPayload(value As Object)
            _payload = value
        End Sub

        Public Function GetRegion() As String
            Return _region
        End Function

        Public Sub SetRegion(value As String)
            _region = value
        End Sub

        Public Function GetCode() As String
            Return _code
        End Function

        Public Sub SetCode(value As String)
            _code = value
        End Sub

        Public Function GetChannel() As String
            Return _channel
        End Function

        Public Sub SetChannel(value As String)
            _channel = value
        End Sub

        Public Function GetExtra() As Object
            Return _extra
        End Function

        Public Sub SetExtra(value As Object)
            _extra = value
        End Sub

        Public Function GetAttachment() As Object
            Return _attachment
        End Function

        Public Sub SetAttachment(value As Object)
            _attachment = value
        End Sub

        Public Function GetReference() As Object
            Return _reference
        End Function

        Public Sub SetReference(value As Object)
            _reference = value
        End Sub

        Public Function GetFallback() As Object
            Return _fallback
        End Function

        Public Sub SetFallback(value As Object)
            _fallback = value
        End Sub

        Public Function GetLabel() As String
            Return _label
        End Function

        Public Sub SetLabel(value As String)
            _label = value
        End Sub

        Public Function GetSecondary() As Object
            Return _secondary
        End Function

        Public Sub SetSecondary(value As Object)
            _secondary = value
        End Sub

        Public Function GetTertiary() As Object
            Return _tertiary
        End Function

        Public Sub SetTertiary(value As Object)
            _tertiary = value
        End Sub

        Public Function GetDefaultValue() As Object
            Return _defaultValue
        End Function

        Public Sub SetDefaultValue(value As Object)
            _defaultValue = value
        End Sub

        Public Function GetToken() As Object
            Return _token
        End Function

        Public Sub SetToken(value As Object)
            _token = value
        End Sub

        Public Function GetSnapshot() As Object
            Return _snapshot
        End Function

        Public Sub SetSnapshot(value As Object)
            _snapshot = value
        End Sub

        Public Function GetRemark() As String
            Return _remark
        End Function

        Public Sub SetRemark(value As String)
            _remark = value
        End Sub

        Public Function GetBadge() As DataModel.Tag
            Return _badge
        End Function

        Public Sub SetBadge(value As DataModel.Tag)
            _badge = value
        End Sub

    End Class

    ''' <summary>
    ''' Groups a name, email and phone as plain strings with no format check.
    ''' </summary>
    Public NotInheritable Class ContactInfo
        Private _name As String

        Private _email As String

        Private _phone As String

    End Class

    ''' <summary>
    ''' Describes a stored item by key, path, type, hash, version, owner and timestamps. _created
    ''' and _modified are strings, so ordering or comparing them depends on whatever text format the
    ''' writer chose.
    ''' </summary>
    Public NotInheritable Class ItemDetails
        Private _key As String

        Private _displayName As String

        Private _path As String

        Private _mimeType As String

        Private _hash As String

        Private _version As String

        Private _owner As String

        Private _created As String

        Private _modified As String

        Private _data As Object

        Private _comment As String

        ''' <summary>
        ''' Stays Nothing until SetTags is called, so an item with no tags set and an item with an
        ''' empty tag array look different to callers.
        ''' </summary>
        Private _tags() As String

        Public Function GetKey() As String
            Return _key
        End Function

        Public Sub SetKey(value As String)
            _key = value
        End Sub

        Public Function GetDisplayName() As String
            Return _displayName
        End Function

        Public Sub SetDisplayName(value As String)
            _displayName = value
        End Sub

        Public Function GetPath() As String
            Return _path
        End Function

        Public Sub SetPath(value As String)
            _path = value
        End Sub

        Public Function GetMimeType() As String
            Return _mimeType
        End Function

        Public Sub SetMimeType(value As String)
            _mimeType = value
        End Sub

        Public Function GetHash() As String
            Return _hash
        End Function

        Public Sub SetHash(value As String)
            _hash = value
        End Sub

        Public Function GetVersion() As String
            Return _version
        End Function

        Public Sub SetVersion(value As String)
            _version = value
        End Sub

        Public Function GetOwner() As String
            Return _owner
        End Function

        Public Sub SetOwner(value As String)
            _owner = value
        End Sub

        Public Function GetCreated() As String
            Return _created
        End Function

        Public Sub SetCreated(value As String)
            _created = value
        End Sub

        Public Function GetModified() As String
            Return _modified
        End Function

        Public Sub SetModified(value As String)
            _modified = value
        End Sub

        Public Function GetData() As Object
            Return _data
        End Function

        Public Sub SetData(value As Object)
            _data = value
        End Sub

        Public Function GetComment() As String
            Return _comment
        End Function

        Public Sub SetComment(value As String)
            _comment = value
        End Sub

        ''' <summary>
        ''' Hands back the same array instance held in _tags, so sorting or editing it in place
        ''' changes this object.
        ''' </summary>
        Public Function GetTags() As String()
            Return _tags
        End Function

        Public Sub SetTags(value As String())
            _tags = value
        End Sub

    End Class

    ''' <summary>
    ''' Declares the same twelve fields, with the same names and types, as ItemDetails, but as a
    ''' separate class, so a value of one cannot be assigned where the other is expected.
    ''' </summary>
    Public NotInheritable Class ExtendedDetails
        Private _key As String

        Private _displayName As String

        Private _path As String

        Private _mimeType As String

        Private _hash As String

        Private _version As String

        Private _owner As String

        Private _created As String

        Private _modified As String

        Private _data As Object

        Private _comment As String

        Private _tags() As String

    End Class

    ''' <summary>
    ''' Refers to another item by id, name, url and reference string, and bundles both detail types.
    ''' Either detail field may stay Nothing independently of the other.
    ''' </summary>
    Public NotInheritable Class LinkedRecord
        Private _id As String

        Private _name As String

        Private _url As String

        Private _type As String

        Private _status As String

        Private _description As String

        Private _value As Object

        Private _reference As String

        ''' <summary>
        ''' Both detail references may point to objects that are also reachable from other
        ''' LinkedRecord instances, since assignment shares rather than copies.
        ''' </summary>
        Private _extendedDetails As DataModel.ExtendedDetails

        Private _itemDetails As DataModel.ItemDetails

    End Class

    ''' <summary>
    ''' A name/value string pair attached to DocumentRecord through _badge.
    ''' </summary>
    Public NotInheritable Class Tag
        Private _name As String

        Private _value As String

    End Class

    ''' <summary>
    ''' One line of values with identity, pricing, dimension and range slots. Amounts such as price,
    ''' tax, discount and total are As Object, so nothing here ties total to the other amounts or
    ''' applies any unit or currency conversion.
    ''' </summary>
    Public NotInheritable Class ValueEntry
        Private _id As String

        Private _code As String

        Private _name As String

        Private _description As String

        Private _unit As String

        Private _category As String

        Private _type As String

        Private _status As String

        Private _value As Object

        Private _quantity As Object

        Private _currency As String

        Private _price As Object

        ''' <summary>
        ''' _position is the only Integer in this class and defaults to 0, so an unset position
        ''' matches a deliberate first position of 0.
        ''' </summary>
        Private _position As Integer

        Private _sku As String

        Private _barcode As String

        Private _discount As Object

        Private _tax As Object

        Private _total As Object

        Private _note As String

        Private _weight As Object

        Private _width As Object

        Private _height As Object

        Private _depth As Object

        ''' <summary>
        ''' _minimum and _maximum are independent Object slots, and no check keeps the minimum at or
        ''' below the maximum.
        ''' </summary>
        Private _minimum As Object

        Private _maximum As Object

        Private _extra As Object

        ''' <summary>
        ''' Reference to a Marker, which may be shared between entries because assignment does not
        ''' copy it.
        ''' </summary>
        Private _marker As DataModel.Marker

        Private _metadata As Object

    End Class

    ''' <summary>
    ''' A name/value string pair with the same layout as Tag, kept as a separate type, so the two
    ''' are not interchangeable.
    ''' </summary>
    Public NotInheritable Class Marker
        Private _name As String

        Private _value As String

    End Class

End Class
