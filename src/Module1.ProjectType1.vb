Imports System.Runtime.Serialization

Partial Public Module Module1
#Region "Older Project Data Structures"

    <Serializable()>
    Partial Friend Class ProjectType1
        ''' <summary>
        ''' Stored layout of a project record. The serializer writes every instance field, private
        ''' ones included, under its field name, and records the full type name including the module
        ''' and namespace. Renaming or moving this class, or renaming or retyping a field, stops
        ''' saved records from reading back unless the type is remapped when loading. _DataVersion
        ''' reads 0 when it was never set.
        ''' </summary>
        Private _DataVersion As Integer
        ''' <summary>
        ''' Required in the stream like every field that lacks OptionalField. A Nothing value is
        ''' written and read back as Nothing, not as an empty string, so the presence rule concerns
        ''' the entry itself and not whether it holds text.
        ''' </summary>
        Private _DevLocation As String
        ''' <summary>
        ''' Dates in this record are held as String, not DateTime. The stored text is whatever was
        ''' assigned, so format and parsing are up to the code that writes and reads them. A date
        ''' that was never set is Nothing.
        ''' </summary>
        Private _HoldReminderDate As String

        ''' <summary>
        ''' OptionalField covers only the one field declared right after it. When a stream carries
        ''' no value for _Status, reading does not fail and the field stays Nothing, so code that
        ''' reads the status must handle Nothing.
        ''' </summary>
        <OptionalField()>
        Private _Status As String

        ''' <summary>
        ''' A field without OptionalField, like this one, must be present in every stream being
        ''' read. A stream that lacks any such field fails to deserialize.
        ''' </summary>
        Private _Number As String
        ''' <summary>
        ''' The requestor, customer and entry fields are independent strings. Nothing in this class
        ''' checks that they name known people or customers, or that one is filled when another is.
        ''' </summary>
        Private _Requestor As String
        Private _Customer As String
        Private _EnteredBy As String
        ''' <summary>
        ''' EnteredDate and RequestedDate are both plain text, so they can hold different formats if
        ''' different code wrote them. Comparing them means parsing both first.
        ''' </summary>
        Private _EnteredDate As String
        Private _RequestedDate As String
        Private _Title As String
        Private _Description As String

        ''' <summary>
        ''' Optional, while _Description above is required. A record can therefore carry text in
        ''' Description with this field Nothing, so readers must not assume both are filled.
        ''' </summary>
        <OptionalField()>
        Private _DescriptionFormatted As String

        ''' <summary>
        ''' These nine assignment fields, up to _AssignedOther4, are required in the stream, while
        ''' the assignments declared after them are optional. Each role holds a single String, so a
        ''' role with several people has only this one text value to hold them.
        ''' </summary>
        Private _AssignedEngineer As String
        Private _AssignedProduction As String
        Private _AssignedSales As String
        Private _AssignedMarketing As String
        Private _AssignedPurchasing As String
        ''' <summary>
        ''' The four Other slots are separate, and this class puts no order on them. AssignedOther3
        ''' can hold a name while AssignedOther and AssignedOther2 are Nothing.
        ''' </summary>
        Private _AssignedOther As String
        Private _AssignedOther2 As String
        Private _AssignedOther3 As String
        Private _AssignedOther4 As String
        ''' <summary>
        ''' Each assignment field from here through _AssignedRMA carries its own OptionalField,
        ''' because the attribute never spreads to the next line. Any field added to this class
        ''' needs the attribute too, or every stored record that lacks it will fail to load.
        ''' </summary>
        <OptionalField()>
        Private _AssignedEngineer2 As String
        ''' <summary>
        ''' Program manager and project manager are two separate optional fields. A record read
        ''' without them leaves both Nothing, and setting one never fills the other.
        ''' </summary>
        <OptionalField()>
        Private _AssignedProgramManager As String
        <OptionalField()>
        Private _AssignedProjectManager As String
        <OptionalField()>
        Private _AssignedMfgEngineer As String
        <OptionalField()>
        Private _AssignedSales2 As String
        <OptionalField()>
        Private _AssignedQuality As String
        <OptionalField()>
        Private _AssignedTraining As String
        <OptionalField()>
        Private _AssignedCS As String
        <OptionalField()>
        Private _AssignedBizDev As String
        <OptionalField()>
        Private _AssignedBizTech As String
        <OptionalField()>
        Private _AssignedChannel As String
        <OptionalField()>
        Private _AssignedEurope As String
        <OptionalField()>
        Private _AssignedFinance As String
        <OptionalField()>
        Private _AssignedMolding As String
        <OptionalField()>
        Private _AssignedSalesAdmin As String
        <OptionalField()>
        Private _AssignedValidation As String
        <OptionalField()>
        Private _AssignedRMA As String
        ''' <summary>
        ''' When a stream has no timeline, the property returns Nothing, not an empty array.
        ''' </summary>
        <OptionalField()>
        Private _Timeline() As String
        ''' <summary>
        ''' Initiative, ProgramType and ProjectType are free text with no fixed set of allowed
        ''' values here. A record read from a stream that lacks them has all three Nothing, which a
        ''' Visual Basic = "" test also treats as empty.
        ''' </summary>
        <OptionalField()>
        Private _Initiative As String
        <OptionalField()>
        Private _ProgramType As String
        <OptionalField()>
        Private _ProjectType As String
        ''' <summary>
        ''' The optional run ends here. _Tier and every field after it up to _TaskTimePhase are
        ''' required in the stream, even though they sit right after optional fields.
        ''' </summary>
        Private _Tier As Integer
        ''' <summary>
        ''' Defaults to False when never set, so an unset flag and an explicit No read the same. The
        ''' prototype date, description, quantity and approval fields after it are not tied to this
        ''' flag and can hold values while it is False.
        ''' </summary>
        Private _PrototypeNeeded As Boolean
        Private _PrototypeDate As String
        Private _PrototypeDescription As String
        ''' <summary>
        ''' An Integer with no range check, so a negative count can be stored. An unset quantity
        ''' reads 0, the same as a quantity entered as 0.
        ''' </summary>
        Private _PrototypeQuantity As Integer
        ''' <summary>
        ''' The planned, actual and delivered dates are three independent strings with no order
        ''' imposed on them. A delivered date earlier than the planned one is stored as given.
        ''' </summary>
        Private _PrototypeActualDate As String
        Private _PrototypeDeliveredDate As String
        Private _PrototypeApproval As String
        ''' <summary>
        ''' The sample group repeats the prototype group field for field, with the same
        ''' independence. SampleNeeded can be False while the sample dates and quantity below it
        ''' hold values.
        ''' </summary>
        Private _SampleNeeded As Boolean
        Private _SampleDate As String
        Private _SampleDescription As String
        Private _SampleQuantity As Integer
        Private _SampleActualDate As String
        ''' <summary>
        ''' This field name is written into every stored record, so it must stay exactly as spelled.
        ''' Property names are not stored, so only the field name is bound to saved data.
        ''' </summary>
        Private _SampleDelieveredDate As String
        Private _SampleApproval As String
        ''' <summary>
        ''' The feedback group has a flag, dates, description and approval but no quantity. As with
        ''' prototypes and samples, the flag is not linked to the fields after it.
        ''' </summary>
        Private _FeedbackNeeded As Boolean
        Private _FeedbackDate As String
        Private _FeedbackDescription As String
        Private _FeedbackActualDate As String
        Private _FeedbackApproval As String
        Private _FeedbackDeliveredDate As String
        ''' <summary>
        ''' A record can name a part in _ReplacesPart while this flag is False, or set the flag with
        ''' no part named. Readers need to check both rather than trust one.
        ''' </summary>
        Private _ReplacesNeeded As Boolean
        Private _ReplacesPart As String
        Private _TransitionPlan As String
        ''' <summary>
        ''' A String where the neighbouring flags are Boolean, so it is tested as text. In Visual
        ''' Basic, MarketingRequired = "" is True both for "" and for Nothing, while calling a
        ''' method such as Trim on Nothing throws NullReferenceException.
        ''' </summary>
        Private _MarketingRequired As String
        Private _MarketingDate As String
        Private _MarketingDescription As String
        Private _MarketingActualDate As String
        ''' <summary>
        ''' The catalog and photo flags are required Booleans that default to False. This class
        ''' gives them no date or owner fields of their own.
        ''' </summary>
        Private _CatalogNeeded As Boolean
        Private _PhotoNeeded As Boolean
        ''' <summary>
        ''' Numeric fields default to 0 when never assigned. A 0 read back cannot be told apart from
        ''' a value deliberately entered as 0.
        ''' </summary>
        Private _CostGoal As Double
        Private _CostActual As Double
        ''' <summary>
        ''' Separate from _CostToolingBudget further down. Setting one leaves the other unchanged,
        ''' so a record can carry two different tooling budget values and readers must choose which
        ''' one they mean.
        ''' </summary>
        Private _ToolingBudget As Double
        Private _ToolingActual As Double
        ''' <summary>
        ''' An Integer while the cost fields are Double. In Visual Basic, QtyGoal * CostGoal widens
        ''' to Double, so a goal of 1000 units at 2.5 each gives 2500.0 without any Integer
        ''' overflow.
        ''' </summary>
        Private _QtyGoal As Integer
        Private _CustomerWillingPay As Double
        ''' <summary>
        ''' The overall start is stored apart from the per-department starts that follow. None is
        ''' computed from the others, so Start need not equal the earliest of EngineeringStart,
        ''' MarketingStart, SalesStart, ProductionStart and PurchasingStart.
        ''' </summary>
        Private _Start As String
        Private _EngineeringStart As String
        Private _MarketingStart As String
        Private _SalesStart As String
        Private _ProductionStart As String
        Private _PurchasingStart As String
        ''' <summary>
        ''' Likewise, the overall finish is not the latest department finish. Each of the six finish
        ''' strings is set on its own, and nothing checks that a finish comes after its matching
        ''' start.
        ''' </summary>
        Private _Finish As String
        Private _EngineeringFinish As String
        Private _MarketingFinish As String
        Private _SalesFinish As String
        Private _ProductionFinish As String
        Private _PurchasingFinish As String
        ''' <summary>
        ''' A separate text from Finish. Nothing here relates the two or fills one from the other.
        ''' </summary>
        Private _FinishBy As String
        ''' <summary>
        ''' Approval, rejection and hold each keep their own who, when and reason fields, and
        ''' nothing here makes them exclusive. A record can hold both an approval and a rejection,
        ''' and _Status is not derived from any of them.
        ''' </summary>
        Private _ApprovedToProceedBy As String
        Private _ApprovedToProceedDate As String
        Private _RejectedReason As String
        Private _RejectedDate As String
        Private _RejectedBy As String
        ''' <summary>
        ''' Separate from _HoldReminderDate at the top of the class. Setting a hold date does not
        ''' set a reminder, and clearing one leaves the other as it was.
        ''' </summary>
        Private _HoldDate As String
        Private _HoldReason As String
        Private _HoldBy As String
        ''' <summary>
        ''' All attachments share this one String. How several entries are separated is decided by
        ''' the code that writes it, and the setter replaces the whole text.
        ''' </summary>
        Private _Attachments As String
        ''' <summary>
        ''' Meeting data is spread over separate arrays. The setters accept any array, including
        ''' Nothing, and do not check that the arrays have the same length.
        ''' </summary>
        Private _MeetingNotes() As String
        ''' <summary>
        ''' Subjects, dates and attendees pair with _MeetingNotes only by array position. Nothing
        ''' links one element to another beyond sharing an index.
        ''' </summary>
        Private _MeetingSubjects() As String
        Private _MeetingDates() As String
        Private _MeetingAttendees() As String
        ''' <summary>
        ''' Stored on its own and not derived from the meeting arrays. Nothing in this class keeps
        ''' it equal to their lengths, so check the array bounds before indexing by this count.
        ''' </summary>
        Private _MeetingTotal As Integer
        ''' <summary>
        ''' Note text, dates and IDs are separate arrays that are set independently, with no length
        ''' check between them.
        ''' </summary>
        Private _UserNote() As String
        ''' <summary>
        ''' Like the other note arrays, this may be Nothing or have a different length from
        ''' _UserNote.
        ''' </summary>
        Private _UserNoteDate() As String
        ''' <summary>
        ''' A separate stored count, not tied to the note array lengths by anything in this class.
        ''' Fields are matched by name when reading, so its position between the arrays has no
        ''' effect.
        ''' </summary>
        Private _UserNoteQty As Integer
        ''' <summary>
        ''' Required, unlike _TaskID, so every stream must carry a note ID array entry even when it
        ''' holds Nothing.
        ''' </summary>
        Private _UserNoteID() As String
        ''' <summary>
        ''' The required task arrays. Like the meeting and note arrays, nothing here keeps their
        ''' lengths equal to each other or to _TaskTotal.
        ''' </summary>
        Private _TaskDescription() As String
        ''' <summary>
        ''' Stored apart from the task arrays. It can be greater than 0 while an optional task array
        ''' below is Nothing.
        ''' </summary>
        Private _TaskTotal As Integer
        ''' <summary>
        ''' Each of these task arrays is required in the stream, but any of them may still hold
        ''' Nothing if it was Nothing when saved.
        ''' </summary>
        Private _TaskAssignedTo() As String
        Private _TaskAssignedOn() As String
        Private _TaskAssignedBy() As String
        Private _TaskRequestFinish() As String
        Private _TaskActualFinish() As String
        Private _TaskNote() As String
        ''' <summary>
        ''' Optional, unlike the task arrays above. A record read from a stream without it has this
        ''' array Nothing even when _TaskTotal is above 0, so check for Nothing and for length
        ''' before indexing.
        ''' </summary>
        <OptionalField()>
        Private _TaskTimePhase() As String
        ''' <summary>
        ''' Optional Double array. When it is missing from the stream it reads as Nothing, not as an
        ''' array of zeros.
        ''' </summary>
        <OptionalField()>
        Private _TaskHours() As Double
        ''' <summary>
        ''' Optional as well, so task IDs can be Nothing for a record that still lists tasks in
        ''' _TaskDescription.
        ''' </summary>
        <OptionalField()>
        Private _TaskID() As String
        ''' <summary>
        ''' Required again. _AffectedParts and everything after it through _EngHoldParts must be
        ''' present in the stream.
        ''' </summary>
        Private _AffectedParts As String
        ''' <summary>
        ''' Each department journal is one String. The setter replaces the whole text, so adding an
        ''' entry means reading the current value, appending to it and assigning it back. Nothing
        ''' here caps its length.
        ''' </summary>
        Private _EngineeringJournal As String

        Private _MarketingJournal As String
        Private _PurchasingJournal As String
        Private _ProductionJournal As String
        Private _SalesJournal As String
        Private _AdministrativeJournal As String
        Private _QualityJournal As String
        Private _ProductFamily As String
        ''' <summary>
        ''' Holds the record's log as a single String and is replaced whole on each set, like the
        ''' journals. Nothing in this class appends to it.
        ''' </summary>
        Private _Log As String
        ''' <summary>
        ''' Each cost area is kept as three separate Double fields: budget, proto and actual. No
        ''' field here is derived from the others, so any totals have to be computed by callers.
        ''' </summary>
        Private _CostIntEngBudget As Double
        Private _CostIntEngProto As Double
        Private _CostIntEngActual As Double
        Private _CostExtEngBudget As Double
        Private _CostExtEngProto As Double
        Private _CostExtEngActual As Double
        Private _CostIntMktgBudget As Double
        Private _CostIntMktgProto As Double
        Private _CostIntMktgActual As Double
        Private _CostExtMktgBudget As Double
        Private _CostExtMktgProto As Double
        Private _CostExtMktgActual As Double
        Private _CostAdminBudget As Double
        Private _CostAdminProto As Double
        Private _CostAdminActual As Double
        Private _CostToolingBudget As Double
        Private _CostToolingProto As Double
        Private _CostToolingActual As Double
        Private _CostMaterialBudget As Double
        Private _CostMaterialProto As Double
        Private _CostMaterialActual As Double
        Private _CostLaborBudget As Double
        Private _CostLaborProto As Double
        Private _CostLaborActual As Double
        ''' <summary>
        ''' A Double, so fractional values are kept. Like the other numeric fields, it reads 0 when
        ''' never assigned.
        ''' </summary>
        Private _ProgramLife As Double
        Private _SellingCost As Double
        ''' <summary>
        ''' Stored as its own value, not computed from the proto cost fields above. It can therefore
        ''' differ from their sum.
        ''' </summary>
        Private _TotalProtoCost As Double
        ''' <summary>
        ''' Plan and result are free text with no link to _validationCompleted or to
        ''' _AssignedValidation.
        ''' </summary>
        Private _ValidationPlan As String
        Private _ValidationResult As String
        ''' <summary>
        ''' The lower-case initial is part of the stored field name and must stay. The field is an
        ''' Integer, so it holds any integer value, not just two states.
        ''' </summary>
        Private _validationCompleted As Integer
        ''' <summary>
        ''' Separate from _validationCompleted, and nothing sets one when the other changes. A
        ''' completion date can therefore be present while the completed value reads 0.
        ''' </summary>
        Private _ValidationCompletionDate As String
        ''' <summary>
        ''' These request fields sit apart from the sample and prototype groups earlier in the
        ''' class. Setting SampleNeeded or PrototypeNeeded does not fill them.
        ''' </summary>
        Private _SamplesRequestedBy As String
        Private _SamplesRequestedDate As String
        Private _PrototypesRequestedBy As String

        ''' <summary>
        ''' A plain stored integer. Nothing in this class checks it or changes behaviour based on
        ''' it. Only fields are serialized, so properties can be renamed or added without touching
        ''' the stored layout.
        ''' </summary>
        Public Property DataVersion() As Integer
            Get
                Return _DataVersion
            End Get
            Set(value As Integer)
                _DataVersion = value
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter pass the value straight through with no trimming, parsing or
        ''' check, as every property in this class does. Any validation has to happen in the code
        ''' that calls them.
        ''' </summary>
        Public Property DevLocation() As String
            Get
                Return _DevLocation
            End Get
            Set(value As String)
                _DevLocation = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored text unchanged. Turning it into a date, for example with
        ''' Date.TryParse, depends on the format the writer used, and TryParse returns False for
        ''' Nothing or empty text.
        ''' </summary>
        Public Property HoldReminderDate() As String
            Get
                Return _HoldReminderDate
            End Get
            Set(value As String)
                _HoldReminderDate = value
            End Set
        End Property

        ''' <summary>
        ''' Can return Nothing for records read from a stream without a status.
        ''' </summary>
        Public Property [Status]() As String
            Get
                Return _Status
            End Get
            Set(value As String)
                _Status = value
            End Set
        End Property

        ''' <summary>
        ''' Required in the stream, but the value read back can still be Nothing if it was Nothing
        ''' when saved. Nothing in this class makes a number unique across records.
        ''' </summary>
        Public Property Number() As String
            Get
                Return _Number
            End Get
            Set(value As String)
                _Number = value
            End Set
        End Property

        Public Property Requestor() As String
            Get
                Return _Requestor
            End Get
            Set(value As String)
                _Requestor = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Nothing and any text. Customer and Requestor are not linked, so setting one
        ''' leaves the other unchanged.
        ''' </summary>
        Public Property Customer() As String
            Get
                Return _Customer
            End Get
            Set(value As String)
                _Customer = value
            End Set
        End Property

        Public Property EnteredBy() As String
            Get
                Return _EnteredBy
            End Get
            Set(value As String)
                _EnteredBy = value
            End Set
        End Property

        Public Property EnteredDate() As String
            Get
                Return _EnteredDate
            End Get
            Set(value As String)
                _EnteredDate = value
            End Set
        End Property

        ''' <summary>
        ''' Dates kept as text do not sort as dates. Compared as strings, "10/1" comes before "9/1"
        ''' because the character 1 is lower than 9, so parse both before ordering by RequestedDate
        ''' or EnteredDate.
        ''' </summary>
        Public Property RequestedDate() As String
            Get
                Return _RequestedDate
            End Get
            Set(value As String)
                _RequestedDate = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = value
            End Set
        End Property

        ''' <summary>
        ''' Can be set without touching DescriptionFormatted, and the two values are not kept in
        ''' step. A change here leaves the formatted text showing the old content.
        ''' </summary>
        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

        ''' <summary>
        ''' Can return Nothing even when Description has text.
        ''' </summary>
        Public Property DescriptionFormatted() As String
            Get
                Return _DescriptionFormatted
            End Get
            Set(value As String)
                _DescriptionFormatted = value
            End Set
        End Property

        ''' <summary>
        ''' AssignedEngineer2 is a separate property, and setting this one leaves it unchanged. For
        ''' a record read from a stream without the second engineer, AssignedEngineer2 reads Nothing
        ''' while this one reads whatever was stored.
        ''' </summary>
        Public Property AssignedEngineer() As String
            Get
                Return _AssignedEngineer
            End Get
            Set(value As String)
                _AssignedEngineer = value
            End Set
        End Property

        Public Property AssignedProduction() As String
            Get
                Return _AssignedProduction
            End Get
            Set(value As String)
                _AssignedProduction = value
            End Set
        End Property

        Public Property AssignedSales() As String
            Get
                Return _AssignedSales
            End Get
            Set(value As String)
                _AssignedSales = value
            End Set
        End Property

        Public Property AssignedMarketing() As String
            Get
                Return _AssignedMarketing
            End Get
            Set(value As String)
                _AssignedMarketing = value
            End Set
        End Property

        Public Property AssignedPurchasing() As String
            Get
                Return _AssignedPurchasing
            End Get
            Set(value As String)
                _AssignedPurchasing = value
            End Set
        End Property

        ''' <summary>
        ''' One of four independent Other slots. Filling AssignedOther4 does not require the
        ''' lower-numbered slots to be filled first.
        ''' </summary>
        Public Property AssignedOther() As String
            Get
                Return _AssignedOther
            End Get
            Set(value As String)
                _AssignedOther = value
            End Set
        End Property

        Public Property AssignedOther2() As String
            Get
                Return _AssignedOther2
            End Get
            Set(value As String)
                _AssignedOther2 = value
            End Set
        End Property

        Public Property AssignedOther3() As String
            Get
                Return _AssignedOther3
            End Get
            Set(value As String)
                _AssignedOther3 = value
            End Set
        End Property

        Public Property AssignedOther4() As String
            Get
                Return _AssignedOther4
            End Get
            Set(value As String)
                _AssignedOther4 = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing for records read from streams that lack this optional field. Treat Nothing as
        ''' meaning no second engineer, not as an error.
        ''' </summary>
        Public Property AssignedEngineer2() As String
            Get
                Return _AssignedEngineer2
            End Get
            Set(value As String)
                _AssignedEngineer2 = value
            End Set
        End Property

        Public Property AssignedProgramManager() As String
            Get
                Return _AssignedProgramManager
            End Get
            Set(value As String)
                _AssignedProgramManager = value
            End Set
        End Property

        Public Property AssignedProjectManager() As String
            Get
                Return _AssignedProjectManager
            End Get
            Set(value As String)
                _AssignedProjectManager = value
            End Set
        End Property

        Public Property AssignedMfgEngineer() As String
            Get
                Return _AssignedMfgEngineer
            End Get
            Set(value As String)
                _AssignedMfgEngineer = value
            End Set
        End Property

        ''' <summary>
        ''' AssignedSales2 and AssignedSales are independent, and neither falls back to the other
        ''' when empty.
        ''' </summary>
        Public Property AssignedSales2() As String
            Get
                Return _AssignedSales2
            End Get
            Set(value As String)
                _AssignedSales2 = value
            End Set
        End Property

        Public Property AssignedQuality() As String
            Get
                Return _AssignedQuality
            End Get
            Set(value As String)
                _AssignedQuality = value
            End Set
        End Property

        Public Property AssignedTraining() As String
            Get
                Return _AssignedTraining
            End Get
            Set(value As String)
                _AssignedTraining = value
            End Set
        End Property

        Public Property AssignedCS() As String
            Get
                Return _AssignedCS
            End Get
            Set(value As String)
                _AssignedCS = value
            End Set
        End Property

        Public Property AssignedBizDev() As String
            Get
                Return _AssignedBizDev
            End Get
            Set(value As String)
                _AssignedBizDev = value
            End Set
        End Property

        Public Property AssignedBizTech() As String
            Get
                Return _AssignedBizTech
            End Get
            Set(value As String)
                _AssignedBizTech = value
            End Set
        End Property

        Public Property AssignedChannel() As String
            Get
                Return _AssignedChannel
            End Get
            Set(value As String)
                _AssignedChannel = value
            End Set
        End Property

        Public Property AssignedEurope() As String
            Get
                Return _AssignedEurope
            End Get
            Set(value As String)
                _AssignedEurope = value
            End Set
        End Property

        Public Property AssignedFinance() As String
            Get
                Return _AssignedFinance
            End Get
            Set(value As String)
                _AssignedFinance = value
            End Set
        End Property

        Public Property AssignedMolding() As String
            Get
                Return _AssignedMolding
            End Get
            Set(value As String)
                _AssignedMolding = value
            End Set
        End Property

        Public Property AssignedSalesAdmin() As String
            Get
                Return _AssignedSalesAdmin
            End Get
            Set(value As String)
                _AssignedSalesAdmin = value
            End Set
        End Property

        Public Property AssignedValidation() As String
            Get
                Return _AssignedValidation
            End Get
            Set(value As String)
                _AssignedValidation = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the optional assignment properties. Like the others, it reads Nothing for
        ''' records stored without this role.
        ''' </summary>
        Public Property AssignedRMA() As String
            Get
                Return _AssignedRMA
            End Get
            Set(value As String)
                _AssignedRMA = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored array itself, not a copy. Element changes made by a caller land in
        ''' this record, and the value can be Nothing.
        ''' </summary>
        Public Property Timeline() As String()
            Get
                Return _Timeline
            End Get
            Set(value As String())
                ' Stores the caller's array reference, not a copy, so the caller and this record
                ' share one array afterwards. Assigning Nothing clears the timeline.
                _Timeline = value
            End Set
        End Property

        Public Property Initiative() As String
            Get
                Return _Initiative
            End Get
            Set(value As String)
                _Initiative = value
            End Set
        End Property

        Public Property ProgramType() As String
            Get
                Return _ProgramType
            End Get
            Set(value As String)
                _ProgramType = value
            End Set
        End Property

        Public Property ProjectType() As String
            Get
                Return _ProjectType
            End Get
            Set(value As String)
                _ProjectType = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer with no range check. An unset tier reads 0, which readers cannot tell apart
        ''' from a tier entered as 0.
        ''' </summary>
        Public Property Tier() As Integer
            Get
                Return _Tier
            End Get
            Set(value As Integer)
                _Tier = value
            End Set
        End Property

        ''' <summary>
        ''' Returns False both for a record that said no and for one where the flag was never set.
        ''' </summary>
        Public Property PrototypeNeeded() As Boolean
            Get
                Return _PrototypeNeeded
            End Get
            Set(value As Boolean)
                _PrototypeNeeded = value
            End Set
        End Property

        Public Property PrototypeDate() As String
            Get
                Return _PrototypeDate
            End Get
            Set(value As String)
                _PrototypeDate = value
            End Set
        End Property

        Public Property PrototypeDescription() As String
            Get
                Return _PrototypeDescription
            End Get
            Set(value As String)
                _PrototypeDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any Integer, negative values included, and reads 0 when never set.
        ''' </summary>
        Public Property PrototypeQuantity() As Integer
            Get
                Return _PrototypeQuantity
            End Get
            Set(value As Integer)
                _PrototypeQuantity = value
            End Set
        End Property

        Public Property PrototypeActualDate() As String
            Get
                Return _PrototypeActualDate
            End Get
            Set(value As String)
                _PrototypeActualDate = value
            End Set
        End Property

        Public Property PrototypeDeliveredDate() As String
            Get
                Return _PrototypeDeliveredDate
            End Get
            Set(value As String)
                _PrototypeDeliveredDate = value
            End Set
        End Property

        Public Property PrototypeApproval() As String
            Get
                Return _PrototypeApproval
            End Get
            Set(value As String)
                _PrototypeApproval = value
            End Set
        End Property

        Public Property SampleNeeded() As Boolean
            Get
                Return _SampleNeeded
            End Get
            Set(value As Boolean)
                _SampleNeeded = value
            End Set
        End Property

        Public Property SampleDate() As String
            Get
                Return _SampleDate
            End Get
            Set(value As String)
                _SampleDate = value
            End Set
        End Property

        Public Property SampleDescription() As String
            Get
                Return _SampleDescription
            End Get
            Set(value As String)
                _SampleDescription = value
            End Set
        End Property

        Public Property SampleQuantity() As Integer
            Get
                Return _SampleQuantity
            End Get
            Set(value As Integer)
                _SampleQuantity = value
            End Set
        End Property

        Public Property SampleActualDate() As String
            Get
                Return _SampleActualDate
            End Get
            Set(value As String)
                _SampleActualDate = value
            End Set
        End Property

        ''' <summary>
        ''' The property name follows the stored field's spelling, which differs from
        ''' PrototypeDeliveredDate and FeedbackDeliveredDate. Code that builds property names from a
        ''' group prefix must use this exact name.
        ''' </summary>
        Public Property SampleDelieveredDate() As String
            Get
                Return _SampleDelieveredDate
            End Get
            Set(value As String)
                _SampleDelieveredDate = value
            End Set
        End Property

        Public Property SampleApproval() As String
            Get
                Return _SampleApproval
            End Get
            Set(value As String)
                _SampleApproval = value
            End Set
        End Property

        Public Property FeedbackNeeded() As Boolean
            Get
                Return _FeedbackNeeded
            End Get
            Set(value As Boolean)
                _FeedbackNeeded = value
            End Set
        End Property

        Public Property FeedbackDate() As String
            Get
                Return _FeedbackDate
            End Get
            Set(value As String)
                _FeedbackDate = value
            End Set
        End Property

        Public Property FeedbackDescription() As String
            Get
                Return _FeedbackDescription
            End Get
            Set(value As String)
                _FeedbackDescription = value
            End Set
        End Property

        Public Property FeedbackActualDate() As String
            Get
                Return _FeedbackActualDate
            End Get
            Set(value As String)
                _FeedbackActualDate = value
            End Set
        End Property

        Public Property FeedbackApproval() As String
            Get
                Return _FeedbackApproval
            End Get
            Set(value As String)
                _FeedbackApproval = value
            End Set
        End Property

        Public Property FeedbackDeliveredDate() As String
            Get
                Return _FeedbackDeliveredDate
            End Get
            Set(value As String)
                _FeedbackDeliveredDate = value
            End Set
        End Property

        ''' <summary>
        ''' This flag alone does not say whether ReplacesPart holds a part, so check both.
        ''' </summary>
        Public Property ReplacesNeeded() As Boolean
            Get
                Return _ReplacesNeeded
            End Get
            Set(value As Boolean)
                _ReplacesNeeded = value
            End Set
        End Property

        Public Property ReplacesPart() As String
            Get
                Return _ReplacesPart
            End Get
            Set(value As String)
                _ReplacesPart = value
            End Set
        End Property

        Public Property TransitionPlan() As String
            Get
                Return _TransitionPlan
            End Get
            Set(value As String)
                _TransitionPlan = value
            End Set
        End Property

        ''' <summary>
        ''' Returns text, not a Boolean. Visual Basic's CBool throws InvalidCastException for text
        ''' such as "Yes" that is neither a number nor True or False, so convert with care.
        ''' </summary>
        Public Property MarketingRequired() As String
            Get
                Return _MarketingRequired
            End Get
            Set(value As String)
                _MarketingRequired = value
            End Set
        End Property

        Public Property MarketingDate() As String
            Get
                Return _MarketingDate
            End Get
            Set(value As String)
                _MarketingDate = value
            End Set
        End Property

        Public Property MarketingDescription() As String
            Get
                Return _MarketingDescription
            End Get
            Set(value As String)
                _MarketingDescription = value
            End Set
        End Property

        Public Property MarketingActualDate() As String
            Get
                Return _MarketingActualDate
            End Get
            Set(value As String)
                _MarketingActualDate = value
            End Set
        End Property

        Public Property CatalogNeeded() As Boolean
            Get
                Return _CatalogNeeded
            End Get
            Set(value As Boolean)
                _CatalogNeeded = value
            End Set
        End Property

        Public Property PhotoNeeded() As Boolean
            Get
                Return _PhotoNeeded
            End Get
            Set(value As Boolean)
                _PhotoNeeded = value
            End Set
        End Property

        ''' <summary>
        ''' CostGoal and CostActual are plain Doubles with no link to the per-area cost properties
        ''' later in the class.
        ''' </summary>
        Public Property CostGoal() As Double
            Get
                Return _CostGoal
            End Get
            Set(value As Double)
                _CostGoal = value
            End Set
        End Property

        Public Property CostActual() As Double
            Get
                Return _CostActual
            End Get
            Set(value As Double)
                _CostActual = value
            End Set
        End Property

        ''' <summary>
        ''' Distinct from CostToolingBudget, and the two are not kept in step. Assigning one does
        ''' not change the other.
        ''' </summary>
        Public Property ToolingBudget() As Double
            Get
                Return _ToolingBudget
            End Get
            Set(value As Double)
                _ToolingBudget = value
            End Set
        End Property

        Public Property ToolingActual() As Double
            Get
                Return _ToolingActual
            End Get
            Set(value As Double)
                _ToolingActual = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any Integer. Multiplying it by one of the Double cost properties gives a Double
        ''' result.
        ''' </summary>
        Public Property QtyGoal() As Integer
            Get
                Return _QtyGoal
            End Get
            Set(value As Integer)
                _QtyGoal = value
            End Set
        End Property

        Public Property CustomerWillingPay() As Double
            Get
                Return _CustomerWillingPay
            End Get
            Set(value As Double)
                _CustomerWillingPay = value
            End Set
        End Property

        ''' <summary>
        ''' Not derived from the department start properties, so setting EngineeringStart does not
        ''' change this value.
        ''' </summary>
        Public Property Start() As String
            Get
                Return _Start
            End Get
            Set(value As String)
                _Start = value
            End Set
        End Property

        Public Property EngineeringStart() As String
            Get
                Return _EngineeringStart
            End Get
            Set(value As String)
                _EngineeringStart = value
            End Set
        End Property

        Public Property MarketingStart() As String
            Get
                Return _MarketingStart
            End Get
            Set(value As String)
                _MarketingStart = value
            End Set
        End Property

        Public Property SalesStart() As String
            Get
                Return _SalesStart
            End Get
            Set(value As String)
                _SalesStart = value
            End Set
        End Property

        Public Property ProductionStart() As String
            Get
                Return _ProductionStart
            End Get
            Set(value As String)
                _ProductionStart = value
            End Set
        End Property

        Public Property PurchasingStart() As String
            Get
                Return _PurchasingStart
            End Get
            Set(value As String)
                _PurchasingStart = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Finish does not update any department finish or FinishBy.
        ''' </summary>
        Public Property Finish() As String
            Get
                Return _Finish
            End Get
            Set(value As String)
                _Finish = value
            End Set
        End Property

        Public Property EngineeringFinish() As String
            Get
                Return _EngineeringFinish
            End Get
            Set(value As String)
                _EngineeringFinish = value
            End Set
        End Property

        Public Property MarketingFinish() As String
            Get
                Return _MarketingFinish
            End Get
            Set(value As String)
                _MarketingFinish = value
            End Set
        End Property

        Public Property SalesFinish() As String
            Get
                Return _SalesFinish
            End Get
            Set(value As String)
                _SalesFinish = value
            End Set
        End Property

        Public Property ProductionFinish() As String
            Get
                Return _ProductionFinish
            End Get
            Set(value As String)
                _ProductionFinish = value
            End Set
        End Property

        Public Property PurchasingFinish() As String
            Get
                Return _PurchasingFinish
            End Get
            Set(value As String)
                _PurchasingFinish = value
            End Set
        End Property

        Public Property FinishBy() As String
            Get
                Return _FinishBy
            End Get
            Set(value As String)
                _FinishBy = value
            End Set
        End Property

        ''' <summary>
        ''' Approval fields can be filled while RejectedBy or HoldBy are also filled. Nothing here
        ''' clears the others when one is set.
        ''' </summary>
        Public Property ApprovedToProceedBy() As String
            Get
                Return _ApprovedToProceedBy
            End Get
            Set(value As String)
                _ApprovedToProceedBy = value
            End Set
        End Property

        Public Property ApprovedToProceedDate() As String
            Get
                Return _ApprovedToProceedDate
            End Get
            Set(value As String)
                _ApprovedToProceedDate = value
            End Set
        End Property

        ''' <summary>
        ''' Rejection reason, date and who are set one by one. Nothing here requires all three to be
        ''' filled together.
        ''' </summary>
        Public Property RejectedReason() As String
            Get
                Return _RejectedReason
            End Get
            Set(value As String)
                _RejectedReason = value
            End Set
        End Property

        Public Property RejectedDate() As String
            Get
                Return _RejectedDate
            End Get
            Set(value As String)
                _RejectedDate = value
            End Set
        End Property

        Public Property RejectedBy() As String
            Get
                Return _RejectedBy
            End Get
            Set(value As String)
                _RejectedBy = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of HoldReminderDate, and changing one leaves the other as it was.
        ''' </summary>
        Public Property HoldDate() As String
            Get
                Return _HoldDate
            End Get
            Set(value As String)
                _HoldDate = value
            End Set
        End Property

        Public Property HoldReason() As String
            Get
                Return _HoldReason
            End Get
            Set(value As String)
                _HoldReason = value
            End Set
        End Property

        Public Property HoldBy() As String
            Get
                Return _HoldBy
            End Get
            Set(value As String)
                _HoldBy = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces the whole text on each set, so adding an attachment means reading the current
        ''' value, adding to it and assigning it back.
        ''' </summary>
        Public Property Attachments() As String
            Get
                Return _Attachments
            End Get
            Set(value As String)
                _Attachments = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live array, as with Timeline. Replacing one meeting array does not resize
        ''' the others or update MeetingTotal.
        ''' </summary>
        Public Property MeetingNotes() As String()
            Get
                Return _MeetingNotes
            End Get
            Set(value As String())
                _MeetingNotes = value
            End Set
        End Property

        ''' <summary>
        ''' If MeetingTotal is 3 while MeetingSubjects has Length 2, reading MeetingSubjects(2)
        ''' throws IndexOutOfRangeException. Loop only while the index is below both MeetingTotal
        ''' and the array's Length.
        ''' </summary>
        Public Property MeetingSubjects() As String()
            Get
                Return _MeetingSubjects
            End Get
            Set(value As String())
                _MeetingSubjects = value
            End Set
        End Property

        ''' <summary>
        ''' Dates here are text, so sorting meetings by this array orders them character by
        ''' character unless each entry is parsed first.
        ''' </summary>
        Public Property MeetingDates() As String()
            Get
                Return _MeetingDates
            End Get
            Set(value As String())
                _MeetingDates = value
            End Set
        End Property

        Public Property MeetingAttendees() As String()
            Get
                Return _MeetingAttendees
            End Get
            Set(value As String())
                _MeetingAttendees = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any Integer, including a negative value or one larger than the meeting arrays.
        ''' </summary>
        Public Property MeetingTotal() As Integer
            Get
                Return _MeetingTotal
            End Get
            Set(value As Integer)
                _MeetingTotal = value
            End Set
        End Property

        ''' <summary>
        ''' Matched to UserNoteDate and UserNoteID only by index. Replacing this array leaves the
        ''' other two and UserNoteQty as they were.
        ''' </summary>
        Public Property UserNote() As String()
            Get
                Return _UserNote
            End Get
            Set(value As String())
                _UserNote = value
            End Set
        End Property

        ''' <summary>
        ''' A note's date is the element at the same index as its text in UserNote. A shorter array
        ''' here leaves later notes with no date.
        ''' </summary>
        Public Property UserNoteDate() As String()
            Get
                Return _UserNoteDate
            End Get
            Set(value As String())
                _UserNoteDate = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any Integer, with no check against the note arrays.
        ''' </summary>
        Public Property UserNoteQty() As Integer
            Get
                Return _UserNoteQty
            End Get
            Set(value As Integer)
                _UserNoteQty = value
            End Set
        End Property

        ''' <summary>
        ''' Required in the stream, unlike TaskID, but the array itself may still be Nothing.
        ''' </summary>
        Public Property UserNoteID() As String()
            Get
                Return _UserNoteID
            End Get
            Set(value As String())
                _UserNoteID = value
            End Set
        End Property

        ''' <summary>
        ''' Required in the stream, but the array itself can be Nothing, and Length on Nothing
        ''' throws NullReferenceException. A non-Nothing array with 4 tasks has Length 4 and UBound
        ''' 3.
        ''' </summary>
        Public Property TaskDescription() As String()
            Get
                Return _TaskDescription
            End Get
            Set(value As String())
                _TaskDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any Integer, with no check against the task arrays. The optional task arrays can
        ''' still be Nothing when this is above 0.
        ''' </summary>
        Public Property TaskTotal() As Integer
            Get
                Return _TaskTotal
            End Get
            Set(value As Integer)
                _TaskTotal = value
            End Set
        End Property

        ''' <summary>
        ''' Each task array lines up with TaskDescription only by position. Replacing one does not
        ''' resize the others.
        ''' </summary>
        Public Property TaskAssignedTo() As String()
            Get
                Return _TaskAssignedTo
            End Get
            Set(value As String())
                _TaskAssignedTo = value
            End Set
        End Property

        Public Property TaskAssignedOn() As String()
            Get
                Return _TaskAssignedOn
            End Get
            Set(value As String())
                _TaskAssignedOn = value
            End Set
        End Property

        Public Property TaskAssignedBy() As String()
            Get
                Return _TaskAssignedBy
            End Get
            Set(value As String())
                _TaskAssignedBy = value
            End Set
        End Property

        Public Property TaskRequestFinish() As String()
            Get
                Return _TaskRequestFinish
            End Get
            Set(value As String())
                _TaskRequestFinish = value
            End Set
        End Property

        Public Property TaskActualFinish() As String()
            Get
                Return _TaskActualFinish
            End Get
            Set(value As String())
                _TaskActualFinish = value
            End Set
        End Property

        Public Property TaskNote() As String()
            Get
                Return _TaskNote
            End Get
            Set(value As String())
                _TaskNote = value
            End Set
        End Property

        ''' <summary>
        ''' Can return Nothing even when TaskTotal is above 0.
        ''' </summary>
        Public Property TaskTimePhase() As String()
            Get
                Return _TaskTimePhase
            End Get
            Set(value As String())
                _TaskTimePhase = value
            End Set
        End Property

        ''' <summary>
        ''' Can return Nothing rather than zeros. Sum hours only after checking for Nothing.
        ''' </summary>
        Public Property TaskHours() As Double()
            Get
                ' Check for Nothing before summing. For hours {2.5, 4.0, 1.5} a loop gives 8.0,
                ' while For Each over Nothing throws NullReferenceException.
                Return _TaskHours
            End Get
            Set(value As Double())
                _TaskHours = value
            End Set
        End Property

        ''' <summary>
        ''' Can return Nothing, so do not rely on it to identify tasks in records read without it.
        ''' </summary>
        Public Property TaskID() As String()
            Get
                Return _TaskID
            End Get
            Set(value As String())
                _TaskID = value
            End Set
        End Property

        ''' <summary>
        ''' Free text, so any list of parts has to be packed into this one String.
        ''' </summary>
        Public Property AffectedParts() As String
            Get
                Return _AffectedParts
            End Get
            Set(value As String)
                _AffectedParts = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning replaces the whole journal text, so callers append by reading the current
        ''' value first.
        ''' </summary>
        Public Property EngineeringJournal() As String
            Get
                Return _EngineeringJournal
            End Get
            Set(value As String)
                _EngineeringJournal = value
            End Set
        End Property

        Public Property MarketingJournal() As String
            Get
                Return _MarketingJournal
            End Get
            Set(value As String)
                _MarketingJournal = value
            End Set
        End Property

        Public Property PurchasingJournal() As String
            Get
                Return _PurchasingJournal
            End Get
            Set(value As String)
                _PurchasingJournal = value
            End Set
        End Property

        Public Property ProductionJournal() As String
            Get
                Return _ProductionJournal
            End Get
            Set(value As String)
                _ProductionJournal = value
            End Set
        End Property

        Public Property SalesJournal() As String
            Get
                Return _SalesJournal
            End Get
            Set(value As String)
                _SalesJournal = value
            End Set
        End Property

        Public Property AdministrativeJournal() As String
            Get
                Return _AdministrativeJournal
            End Get
            Set(value As String)
                _AdministrativeJournal = value
            End Set
        End Property

        Public Property QualityJournal() As String
            Get
                Return _QualityJournal
            End Get
            Set(value As String)
                _QualityJournal = value
            End Set
        End Property

        Public Property ProductFamily() As String
            Get
                Return _ProductFamily
            End Get
            Set(value As String)
                _ProductFamily = value
            End Set
        End Property

        ''' <summary>
        ''' Replaced whole on each set, like the journals. No other property in this class writes to
        ''' it.
        ''' </summary>
        Public Property Log() As String
            Get
                Return _Log
            End Get
            Set(value As String)
                _Log = value
            End Set
        End Property

        ''' <summary>
        ''' Budget, proto and actual are separate properties for each area. A caller wanting the
        ''' total budget adds the eight Budget properties, IntEng, ExtEng, IntMktg, ExtMktg, Admin,
        ''' Tooling, Material and Labor; with each at 100.0 that gives 800.0.
        ''' </summary>
        Public Property CostIntEngBudget() As Double
            Get
                Return _CostIntEngBudget
            End Get
            Set(value As Double)
                _CostIntEngBudget = value
            End Set
        End Property

        Public Property CostIntEngProto() As Double
            Get
                Return _CostIntEngProto
            End Get
            Set(value As Double)
                _CostIntEngProto = value
            End Set
        End Property

        Public Property CostIntEngActual() As Double
            Get
                Return _CostIntEngActual
            End Get
            Set(value As Double)
                _CostIntEngActual = value
            End Set
        End Property

        Public Property CostExtEngBudget() As Double
            Get
                Return _CostExtEngBudget
            End Get
            Set(value As Double)
                _CostExtEngBudget = value
            End Set
        End Property

        Public Property CostExtEngProto() As Double
            Get
                Return _CostExtEngProto
            End Get
            Set(value As Double)
                _CostExtEngProto = value
            End Set
        End Property

        Public Property CostExtEngActual() As Double
            Get
                Return _CostExtEngActual
            End Get
            Set(value As Double)
                _CostExtEngActual = value
            End Set
        End Property

        Public Property CostIntMktgBudget() As Double
            Get
                Return _CostIntMktgBudget
            End Get
            Set(value As Double)
                _CostIntMktgBudget = value
            End Set
        End Property

        Public Property CostIntMktgProto() As Double
            Get
                Return _CostIntMktgProto
            End Get
            Set(value As Double)
                _CostIntMktgProto = value
            End Set
        End Property

        Public Property CostIntMktgActual() As Double
            Get
                Return _CostIntMktgActual
            End Get
            Set(value As Double)
                _CostIntMktgActual = value
            End Set
        End Property

        Public Property CostExtMktgBudget() As Double
            Get
                Return _CostExtMktgBudget
            End Get
            Set(value As Double)
                _CostExtMktgBudget = value
            End Set
        End Property

        Public Property CostExtMktgProto() As Double
            Get
                Return _CostExtMktgProto
            End Get
            Set(value As Double)
                _CostExtMktgProto = value
            End Set
        End Property

        Public Property CostExtMktgActual() As Double
            Get
                Return _CostExtMktgActual
            End Get
            Set(value As Double)
                _CostExtMktgActual = value
            End Set
        End Property

        Public Property CostAdminBudget() As Double
            Get
                Return _CostAdminBudget
            End Get
            Set(value As Double)
                _CostAdminBudget = value
            End Set
        End Property

        Public Property CostAdminProto() As Double
            Get
                Return _CostAdminProto
            End Get
            Set(value As Double)
                _CostAdminProto = value
            End Set
        End Property

        Public Property CostAdminActual() As Double
            Get
                Return _CostAdminActual
            End Get
            Set(value As Double)
                _CostAdminActual = value
            End Set
        End Property

        ''' <summary>
        ''' Separate from ToolingBudget, and changing this one leaves ToolingBudget as it was.
        ''' </summary>
        Public Property CostToolingBudget() As Double
            Get
                Return _CostToolingBudget
            End Get
            Set(value As Double)
                _CostToolingBudget = value
            End Set
        End Property

        Public Property CostToolingProto() As Double
            Get
                Return _CostToolingProto
            End Get
            Set(value As Double)
                _CostToolingProto = value
            End Set
        End Property

        Public Property CostToolingActual() As Double
            Get
                Return _CostToolingActual
            End Get
            Set(value As Double)
                _CostToolingActual = value
            End Set
        End Property

        Public Property CostMaterialBudget() As Double
            Get
                Return _CostMaterialBudget
            End Get
            Set(value As Double)
                _CostMaterialBudget = value
            End Set
        End Property

        Public Property CostMaterialProto() As Double
            Get
                Return _CostMaterialProto
            End Get
            Set(value As Double)
                _CostMaterialProto = value
            End Set
        End Property

        Public Property CostMaterialActual() As Double
            Get
                Return _CostMaterialActual
            End Get
            Set(value As Double)
                _CostMaterialActual = value
            End Set
        End Property

        Public Property CostLaborBudget() As Double
            Get
                Return _CostLaborBudget
            End Get
            Set(value As Double)
                _CostLaborBudget = value
            End Set
        End Property

        Public Property CostLaborProto() As Double
            Get
                Return _CostLaborProto
            End Get
            Set(value As Double)
                _CostLaborProto = value
            End Set
        End Property

        Public Property CostLaborActual() As Double
            Get
                Return _CostLaborActual
            End Get
            Set(value As Double)
                _CostLaborActual = value
            End Set
        End Property

        ''' <summary>
        ''' A Double with no unit or range enforced here.
        ''' </summary>
        Public Property ProgramLife() As Double
            Get
                Return _ProgramLife
            End Get
            Set(value As Double)
                _ProgramLife = value
            End Set
        End Property

        ''' <summary>
        ''' A plain stored Double, not computed from the cost areas or from ProgramLife.
        ''' </summary>
        Public Property SellingCost() As Double
            Get
                Return _SellingCost
            End Get
            Set(value As Double)
                _SellingCost = value
            End Set
        End Property

        ''' <summary>
        ''' Not updated when a Proto property changes. With all eight Proto properties at 100.0
        ''' their sum is 800.0, yet TotalProtoCost still reads whatever was last assigned, or 0 if
        ''' it was never set.
        ''' </summary>
        Public Property TotalProtoCost() As Double
            Get
                Return _TotalProtoCost
            End Get
            Set(value As Double)
                _TotalProtoCost = value
            End Set
        End Property

        ''' <summary>
        ''' Plan text only. Setting it has no effect on validationCompleted.
        ''' </summary>
        Public Property ValidationPlan() As String
            Get
                Return _ValidationPlan
            End Get
            Set(value As String)
                _ValidationPlan = value
            End Set
        End Property

        Public Property ValidationResult() As String
            Get
                Return _ValidationResult
            End Get
            Set(value As String)
                _ValidationResult = value
            End Set
        End Property

        ''' <summary>
        ''' The property name matches the lower-case field, but only the field name is bound to
        ''' stored data.
        ''' </summary>
        Public Property validationCompleted() As Integer
            Get
                ' Returns the raw Integer. In Visual Basic CInt(True) is -1, so a value stored
                ' from a Boolean reads -1, not 1; a test of <> 0 treats both as complete, while =
                ' 1 does not.
                Return _validationCompleted
            End Get
            Set(value As Integer)
                _validationCompleted = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a completion date leaves validationCompleted unchanged.
        ''' </summary>
        Public Property ValidationCompletionDate() As String
            Get
                Return _ValidationCompletionDate
            End Get
            Set(value As String)
                _ValidationCompletionDate = value
            End Set
        End Property

        ''' <summary>
        ''' Not filled by setting SampleNeeded or SampleDate.
        ''' </summary>
        Public Property SamplesRequestedBy() As String
            Get
                Return _SamplesRequestedBy
            End Get
            Set(value As String)
                _SamplesRequestedBy = value
            End Set
        End Property

        Public Property SamplesRequestedDate() As String
            Get
                Return _SamplesRequestedDate
            End Get
            Set(value As String)
                _SamplesRequestedDate = value
            End Set
        End Property

        ''' <summary>
        ''' Stored apart from PrototypeNeeded and PrototypeDate. Setting either of those leaves this
        ''' value as it was.
        ''' </summary>
        Public Property PrototypesRequestedBy() As String
            Get
                Return _PrototypesRequestedBy
            End Get
            Set(value As String)
                _PrototypesRequestedBy = value
            End Set
        End Property

    End Class

#End Region

End Module
