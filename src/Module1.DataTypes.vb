Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.Security.Cryptography

Public Module Module1

    ''' <summary>
    ''' SecureProjectStructure is marked Serializable and named in BinderUniversal, so the runtime
    ''' formatters can write and read it back. It is a value type, so assigning it copies all five
    ''' fields together.
    ''' </summary>
    <Serializable> Friend Structure SecureProjectStructure

        ''' <summary>
        ''' Project and ProjectCopy are each a whole ProjectType, so one SecureProjectStructure
        ''' serializes to roughly twice the data of a single project, plus the three strings.
        ''' </summary>
        Friend Project As ProjectType
        ''' <summary>
        ''' Assigning one ProjectType to another copies array fields only as references. After
        ''' ProjectCopy = Project, arrays such as MeetingNotes or TaskID are shared by both until
        ''' one side is given new arrays.
        ''' </summary>
        Friend ProjectCopy As ProjectType
        Friend Checksum As String
        Friend OldLocation As String
        Friend NewLocation As String

    End Structure

    ''' <summary>
    ''' This structure has the same single field as SOT.SendObjectType. BinderUniversal maps any
    ''' type name containing SENDOBJECTTYPE to the SOT one, so stored data naming this structure is
    ''' read back as SOT.SendObjectType.
    ''' </summary>
    <Serializable> Friend Structure SendObjectType
        ''' <summary>
        ''' Data is an Object array, so a formatter can write it only if each element's runtime type
        ''' is serializable too. An unset array is Nothing.
        ''' </summary>
        Public Data() As Object
    End Structure

    ''' <summary>
    ''' Every value here is a String, including dates, quantity and cost, so arithmetic or date
    ''' comparison needs a conversion first. Unlike SecureProjectStructure, it carries no
    ''' Serializable attribute.
    ''' </summary>
    Friend Structure ProtoStatusStructure
        Public Proto_Order_Status As String
        Public Project_NO As String
        Public Proto_Order_ID As String
        Public Proto_Order_Date As String
        Public Proto_Ship_Date As String
        Public Proto_Order_Line_NO As String
        Public Proto_Order_Part_ID As String
        Public Proto_Order_QTY As String
        Public Proto_Order_Desc As String
        Public WO_ID As String
        Public WO_LOT_ID As String
        Public WO_SPLIT_ID As String
        Public WO_SUB_ID As String
        Public WO_CREATE_DATE As String
        Public WO_CLOSE_DATE As String
        Public WO_STATUS As String
        Public WO_Cost As String

        Public ConcatenatedInfo As String
        Public WO_Stage As String
        Public WO_Employee As String
    End Structure

    ''' <summary>
    ''' All of a project's data is kept in this one Serializable structure. Fields marked
    ''' OptionalField may be missing from older serialized data and are then left at their defaults
    ''' (Nothing, 0 or False) when read back. An unmarked field that the data lacks makes the
    ''' formatter throw, so a new field needs OptionalField to keep older data readable.
    ''' </summary>
    <Serializable> Friend Structure ProjectType

        'Section added 11/07/12:
        ' 11/5/12 version historically the last full version.
        ' any change, code or database, from here will be cma inhanced.
        Public DataVersion As Integer ' A 11/05/12 6.4.2
        'end section added

        'Section Added 6/28/07:
        Public DevLocation As String '+1
        Public HoldReminderDate As String
        'end section added

        'New 4/13/05
        <System.Runtime.Serialization.OptionalField()> Public Status As String

        Public Number As String
        Public Requestor As String
        Public Customer As String
        Public EnteredBy As String
        Public EnteredDate As String
        Public RequestedDate As String
        Public Title As String
        Public Description As String
        <System.Runtime.Serialization.OptionalField()> Public DescriptionFormatted As String
        '-----------------------
        'Assignments
        Public AssignedEngineer As String
        Public AssignedProduction As String
        Public AssignedSales As String
        Public AssignedMarketing As String
        Public AssignedPurchasing As String
        Public AssignedOther As String
        Public AssignedOther2 As String
        Public AssignedOther3 As String
        Public AssignedOther4 As String
        '-----------------------
        'New assignments
        ' 1/30/12 Version A 5.4.1

        <System.Runtime.Serialization.OptionalField()> Public AssignedEngineer2 As String
        ''' <summary>
        ''' Each Assigned field holds one role as a single String. The ones marked OptionalField can
        ''' be Nothing after reading older data, so trimming or comparing them must allow for
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()> Public AssignedProgramManager As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedProjectManager As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedMfgEngineer As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedSales2 As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedQuality As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedTraining As String
        ' 2/2/12 version A 5.4.7
        <System.Runtime.Serialization.OptionalField()> Public AssignedCS As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedBizDev As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedBizTech As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedChannel As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedEurope As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedFinance As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedMolding As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedSalesAdmin As String
        <System.Runtime.Serialization.OptionalField()> Public AssignedValidation As String

        ' 8/22/14 version C 6.0.5
        <System.Runtime.Serialization.OptionalField()> Public AssignedRMA As String

        ' 7/9/21 version C 6.11.1
        <System.Runtime.Serialization.OptionalField()> Public AssignedEventCoordinator As String

        ' 11/5/12 version A 6.4.2
        ' changed from 5 to 10
        ' deprecated 2/20/13
        ' A 02/20/13 6.4.5 removed Initiative and ProgramType arrays from timeline locations
        <System.Runtime.Serialization.OptionalField()> Public Timeline() As String
        ''' <summary>
        ''' Initiative and ProgramType are single strings. FilterStructure has matching ByInitiative
        ''' and ByProgramType flags, with value fields of the same names.
        ''' </summary>
        <System.Runtime.Serialization.OptionalField()> Public Initiative As String
        <System.Runtime.Serialization.OptionalField()> Public ProgramType As String

        'made optional 3/2/3
        ' gathers the Design Harmony number in a string
        <System.Runtime.Serialization.OptionalField()> Public dh As String

        '-----------------------
        Public Tier As Integer
        ''' <summary>
        ''' Prototype, sample and feedback each follow one pattern: a Needed flag, then dates and
        ''' approval held as String. An unset date here is Nothing, not Date.MinValue as in
        ''' TransitionStructure's Date fields.
        ''' </summary>
        Public PrototypeNeeded As Boolean
        Public PrototypeDate As String
        Public PrototypeDescription As String
        Public PrototypeQuantity As Integer
        Public PrototypeActualDate As String
        Public PrototypeDeliveredDate As String
        Public PrototypeApproval As String
        Public SampleNeeded As Boolean
        Public SampleDate As String
        Public SampleDescription As String
        Public SampleQuantity As Integer
        Public SampleActualDate As String
        Public SampleDelieveredDate As String
        Public SampleApproval As String 'Added 6/25/07
        Public FeedbackNeeded As Boolean
        Public FeedbackDate As String
        Public FeedbackDescription As String
        Public FeedbackActualDate As String 'Added 6/25/07
        Public FeedbackApproval As String 'Added 6/25/07
        Public FeedbackDeliveredDate As String
        Public ReplacesNeeded As Boolean
        Public ReplacesPart As String
        Public TransitionPlan As String
        Public MarketingRequired As String
        Public MarketingDate As String
        Public MarketingDescription As String
        Public MarketingActualDate As String
        Public CatalogNeeded As Boolean
        Public PhotoNeeded As Boolean
        ''' <summary>
        ''' Costs and budgets are Double, while DevelopmentCost and ExpectedBudget further down are
        ''' Integer. Mixing the two in one expression widens the result to Double.
        ''' </summary>
        Public CostGoal As Double
        Public CostActual As Double
        Public ToolingBudget As Double
        Public ToolingActual As Double
        Public QtyGoal As Integer
        Public CustomerWillingPay As Double
        Public Start As String '7/9/21 32 total fields
        ''' <summary>
        ''' Each department's start and finish is a String, so putting them in order or comparing
        ''' them against Finish needs parsing first.
        ''' </summary>
        Public EngineeringStart As String
        Public MarketingStart As String
        Public SalesStart As String
        Public ProductionStart As String
        Public PurchasingStart As String
        Public Finish As String
        Public EngineeringFinish As String
        Public MarketingFinish As String
        Public SalesFinish As String
        Public ProductionFinish As String
        Public PurchasingFinish As String
        Public FinishBy As String

        Public ApprovedToProceedBy As String
        Public ApprovedToProceedDate As String

        Public RejectedReason As String
        Public RejectedDate As String
        Public RejectedBy As String

        Public HoldDate As String
        Public HoldReason As String
        Public HoldBy As String

        Public Attachments As String

        'Meeting notes :
        Public MeetingNotes() As String
        Public MeetingSubjects() As String
        Public MeetingDates() As String
        Public MeetingAttendees() As String
        ''' <summary>
        ''' MeetingTotal is kept apart from the four Meeting arrays. Nothing in the structure makes
        ''' the arrays equal in length or makes MeetingTotal match them, so reading them by index
        ''' needs a bounds check.
        ''' </summary>
        Public MeetingTotal As Integer

        'User defined notes
        Public UserNote As String()
        Public UserNoteDate As String()
        ''' <summary>
        ''' UserNoteQty is a separate count. UserNote, UserNoteDate and UserNoteID are declared as
        ''' String(), so they stay Nothing until arrays are assigned.
        ''' </summary>
        Public UserNoteQty As Integer
        Public UserNoteID As String()


        'New task data:
        Public TaskDescription() As String
        ''' <summary>
        ''' TaskTotal counts entries in the task arrays. TaskTimePhase, TaskHours and TaskID are
        ''' OptionalField, so after reading older data they can be Nothing while the other task
        ''' arrays hold values.
        ''' </summary>
        Public TaskTotal As Integer
        Public TaskAssignedTo() As String
        Public TaskAssignedOn() As String
        Public TaskAssignedBy() As String
        Public TaskRequestFinish() As String
        Public TaskActualFinish() As String
        Public TaskNote() As String

        '10/8/10
        <System.Runtime.Serialization.OptionalField()> Public TaskTimePhase() As String
        <System.Runtime.Serialization.OptionalField()> Public TaskHours() As Double


        <System.Runtime.Serialization.OptionalField()> Public TaskID() As String

        Public AffectedParts As String
        Public EngineeringJournal As String
        Public MarketingJournal As String
        Public PurchasingJournal As String
        Public ProductionJournal As String
        Public SalesJournal As String
        Public AdministrativeJournal As String 'Admin JOurnal Added 11/11/09
        Public QualityJournal As String

        ' Version A 6.5.2
        <System.Runtime.Serialization.OptionalField()> Public ProductJournal As String
        Public ProductFamily As String

        Public Log As String
        '---------------------------
        'Link budget data :
        Public CostIntEngBudget As Double
        Public CostIntEngProto As Double
        Public CostIntEngActual As Double
        Public CostExtEngBudget As Double
        Public CostExtEngProto As Double
        Public CostExtEngActual As Double
        Public CostIntMktgBudget As Double
        Public CostIntMktgProto As Double
        Public CostIntMktgActual As Double
        Public CostExtMktgBudget As Double
        Public CostExtMktgProto As Double
        Public CostExtMktgActual As Double
        Public CostAdminBudget As Double
        Public CostAdminProto As Double
        Public CostAdminActual As Double
        Public CostToolingBudget As Double
        Public CostToolingProto As Double
        Public CostToolingActual As Double
        Public CostMaterialBudget As Double
        Public CostMaterialProto As Double
        Public CostMaterialActual As Double
        Public CostLaborBudget As Double
        Public CostLaborProto As Double
        Public CostLaborActual As Double
        '---------------------------
        Public ProgramLife As Double

        'New 1/13/06
        Public SellingCost As Double
        Public TotalProtoCost As Double

        '--------------------------------
        'New 10/04/04 : Validation info
        Public ValidationPlan As String
        Public ValidationResult As String
        Public validationCompleted As Integer
        Public ValidationCompletionDate As String

        'New 2/1/05 additions:
        Public SamplesRequestedBy As String
        Public SamplesRequestedDate As String
        Public PrototypesRequestedBy As String
        Public PrototypesRequestedDate As String
        Public FeedbackRequestedBy As String
        Public FeedbackRequestedDate As String
        'New 7/13/10
        Public FinishDateChange As String
        Public TargetMarkets As String


        '--------------------------------
        'New 12/2/08 : Customer Info Not Yet Implemented In UI
        ' 3/2/3 ' a converter to straight sting since it is not ever a number
        Public CustomerName As String
        Public CustomerPhone As String
        Public CustomerExt As String
        Public OpportunityInSalesForce As Boolean
        Public OpportunityName As String
        Public OpportunityOtherParts As String
        Public SalesPipelineStage As String
        Public Funded As Boolean
        Public CustomerPaysDevCosts As Boolean
        Public Budgeted As Boolean
        Public DevelopmentCost As Integer
        Public ExpectedBudget As Integer
        Public CustomerPurchaseProto As Boolean
        Public DecisionMakerName As String
        Public DecisionMakerTitle As String
        Public DecisionMakerPhone As String
        Public DecisionMakerExt As String
        Public DecisionMakerFax As String
        Public DecisionMakerEmail As String
        Public FirstSOCommitment As Integer
        Public ProjectLifetime As Double
        Public WorstCasePurchaseDate As String
        Public Risk As String
        Public MarketSize As String
        '--------------------------------
        'New 7/8/3 Edrawing info

        Public EDrawingNeeded As Boolean
        Public EdrawingNeededDate As String
        '-------
        Public ExternalScopeOfWork As Boolean
        Public ProjectCriteria As String


        'New 6/14/07:
        Public ProductCost As Double
        Public ProductPrice As Double
        Public PricingProduct As String
        Public ProductCost2 As Double
        Public ProductPrice2 As Double
        Public PricingProduct2 As String
        Public ProductCost3 As Double
        Public ProductPrice3 As Double
        Public PricingProduct3 As String
        Public ProductCost4 As Double
        Public ProductPrice4 As Double
        Public PricingProduct4 As String
        Public ProductCost5 As Double
        Public ProductPrice5 As Double
        Public PricingProduct5 As String
        Public ProductCost6 As Double
        Public ProductPrice6 As Double
        Public PricingProduct6 As String
        Public ProductCost7 As Double
        Public ProductPrice7 As Double
        Public PricingProduct7 As String
        Public ProductCost8 As Double
        Public ProductPrice8 As Double
        Public PricingProduct8 As String
        Public ProductCost9 As Double
        Public ProductPrice9 As Double
        Public PricingProduct9 As String

        Public PricingFormula As String
        Public PricingReasoning As String

        Public PricingProductFamily As String
        Public PricingProductFamily2 As String
        Public PricingProductFamily3 As String
        Public PricingProductFamily4 As String
        Public PricingProductFamily5 As String
        Public PricingProductFamily6 As String
        Public PricingProductFamily7 As String
        Public PricingProductFamily8 As String
        Public PricingProductFamily9 As String

        '--------------
        'New 6/5/09 (too bad it was not made an array...)

        Public ExternalScopeOfWorkReviewers As String
        Public ExternalScopeOfWorkDocument As String

        '------------------
        'New 12/3/08
        Public AccessGroup As String

        '9/22/2012
        Public EngHoldParts As String ' this is for the engineering parts


        '----------------
        'VERSION C 6.0.2 4/10/2014
        'Group Impact is totally removed,
        'and will not be saved 

        '---------------------------------
        'VERSION C 6.0.3 4/29/2014 ADDED PRIORITY
        <System.Runtime.Serialization.OptionalField()> Public Priority As String

        ' added version C 14.0.4 9/9/2014
        <System.Runtime.Serialization.OptionalField()> Public TotalHours As Double

        ' Version 6.4.4 A 1/15/2019
        ' ver 6.5.0 changed to ProductManagement
        <System.Runtime.Serialization.OptionalField()> Public ProductManagementMemo As String

        ' Version 6.8.0 fixed to reflect use of combined scope and eng hold memo
        <System.Runtime.Serialization.OptionalField()> Public ScopeMemo As String


    End Structure

    ''' <summary>
    ''' Users_Type holds one String per role, from Admin through ProductManager. BinderUniversal
    ''' maps its name even though the structure has no Serializable attribute.
    ''' </summary>
    Friend Structure Users_Type
        Public Admin As String
        Public ECOAdmin As String
        Public LimitedAdmin As String
        Public Engineer As String
        Public Sales As String
        Public Marketing As String
        Public Purchasing As String
        Public Production As String
        Public Other As String
        Public All As String
        Public Pricing As String
        Public Quality As String
        Public BizDev As String
        Public Finance As String
        Public OutsideGroup As String
        Public ProductManager As String
    End Structure

    ''' <summary>
    ''' TransitionDate, EnteredDate and UpdatedDate are Date and default to Date.MinValue when
    ''' unset. UntilDate and EndDate are String. HasReplacement, Indefinitely and UntilConsumed are
    ''' String rather than Boolean, so testing them means comparing text.
    ''' </summary>
    <Serializable> Friend Structure TransitionStructure
        Public OriginalPart As String
        Public OriginalRev As String
        Public Disposition As String
        Public HasReplacement As String
        Public ReplacementPart As String
        Public ReplacementRev As String
        Public OriginalPartUsage As String
        Public TransitionDate As Date
        Public Indefinitely As String
        Public UntilConsumed As String
        Public UntilDate As String
        Public EndDate As String
        Public ProjectNo As String
        Public EnteredBy As String
        Public EnteredDate As Date
        Public UpdatedBy As String
        Public UpdatedDate As Date
        Public Active As Boolean
    End Structure

    '****************************
    ' Needed to move these here or the manpower utility could not call them
    Friend Structure FilterStructure
        ''' <summary>
        ''' Most values pair a By flag with the text filtered on. ByPriority has no value field of
        ''' its own, and ApprovedMoved has no flag of its own.
        ''' </summary>
        Public ByTitle As Boolean
        Public Title As String
        Public ByDescription As Boolean
        Public Description As String
        Public ByAssigned As Boolean
        Public Assigned As String
        Public ByLocation As Boolean
        Public Location As String
        Public ByProjectType As Boolean
        Public ProjectType As String
        '----------
        Public ByOverdueItem As Boolean
        Public OverdueItem As String
        Public ApprovedMoved As String
        '-----------
        Public ByApprovedDate As Boolean
        ''' <summary>
        ''' Both ends of the approved-date range are strings, so a range test must convert them to
        ''' dates before comparing.
        ''' </summary>
        Public ByApprovedDateStart As String
        Public ByApprovedDateEnd As String

        '----------------
        'Version C 2.10.5 converted store data to inhibit
        Public ByActiveDepartment As Boolean
        Public ActiveDepartment As String

        ' ********************
        'version C 5.3.8
        Public ByPriority As Boolean
        '---------------------
        'Version C 6.0.4
        'Group ProgramType by Initiative (in essence)
        Public ByProgramType As Boolean
        Public ProgramType As String
        Public ByInitiative As Boolean
        Public Initiative As String

    End Structure

    '********************
    ' 4/16/05 time to consolidate this code
    Friend Enum LogonType As Integer
        ''' <summary>
        ''' These values equal the Win32 LogonUser logon-type constants of the same names. Because
        ''' the enum is As Integer, a member can be passed directly as that API's logon-type
        ''' argument. Value 6 is not listed.
        ''' </summary>
        LOGON32_LOGON_INTERACTIVE = 2
        LOGON32_LOGON_NETWORK = 3
        LOGON32_LOGON_BATCH = 4
        LOGON32_LOGON_SERVICE = 5
        LOGON32_LOGON_UNLOCK = 7
        LOGON32_LOGON_NETWORK_CLEARTEXT = 8   ' Win2K or higher
        LOGON32_LOGON_NEW_CREDENTIALS = 9     ' Win2K or higher
    End Enum

    Friend Structure Meeting_Type
        Public Interval As String
        ''' <summary>
        ''' One declaration makes all nine names Boolean, since As applies to each name in the list.
        ''' All start False.
        ''' </summary>
        Public AT1, AT2, AT3, PT1, PT2, PT3, HT1, HT2, HT3 As Boolean
    End Structure

    '********************
    ' version A 11/23/05 we are going to update the type of base values stored in both lists and reports
    ' the widest value of a base item must be accounted for 

    Friend Structure DelayedTaskUpdate
        ''' <summary>
        ''' Every field is a String, including DueDate and Reminder, so any scheduling from these
        ''' values must parse them first.
        ''' </summary>
        Public TaskNo As String
        Public DueDate As String
        Public Subject As String
        Public Message As String
        Public Reminder As String
        Public Recipient As String
        Public TaskID As String
        Public Sender As String
    End Structure

    '********************
    ' Version A 12/01/06
    Friend Structure Workload_Type 'New type added 12/1/06 to hold the data needed to reflect workload 
        ''' <summary>
        ''' Tier1 to Tier3 and Tasks are Integer counters that start at 0 in a new value.
        ''' Department, Name and Assigned are text identifying whose workload is counted.
        ''' </summary>
        Public Tier1 As Integer
        Public Tier2 As Integer
        Public Tier3 As Integer
        Public Department As String
        Public Name As String
        Public Tasks As Integer
        Public Assigned As String
    End Structure

End Module

''' <summary>
''' A SerializationBinder, when set on a formatter, is asked for a Type for each type name read from
''' the stream. This one resolves every accepted name inside the running assembly. The assembly
''' named in the data is not used to find the type.
''' </summary>
Friend NotInheritable Class BinderUniversal
    Inherits SerializationBinder
    ''' <summary>
    ''' Matching uses a substring of the upper-cased type name, tested in order, and the first match
    ''' wins. For example, a stored name ending in Module1+ProjectType from an older assembly
    ''' contains PROJECTTYPE, so it becomes the current Module1.ProjectType. A name matching no test
    ''' is looked up as-is in this assembly.
    ''' </summary>
    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        ' Starts as Nothing, so any branch that assigns nothing falls into the rejection check at
        ' the end.
        Dim typeToDeserialize As Type = Nothing

        ' This is the running assembly's full display name. A type's full name, a comma, then this
        ' name form the assembly-qualified text that Type.GetType resolves.
        Dim currentAssembly As String = System.Reflection.Assembly.GetExecutingAssembly().FullName

        '  In this case we are always using the current assembly
        Dim projectTypeName As String = GetType(Module1.ProjectType).FullName
        Dim usersTypeName As String = GetType(Module1.Users_Type).FullName
        Dim protoStatusStructureName As String = GetType(Module1.ProtoStatusStructure).FullName
        Dim meetingTypeName As String = GetType(Module1.Meeting_Type).FullName
        Dim secureProjectStructureName As String = GetType(Module1.SecureProjectStructure).FullName
        ' The SENDOBJECTTYPE test only checks for that text, so a name for Module1.SendObjectType
        ' also lands on SOT's structure.
        Dim sendObjectTypeName As String = GetType(SOT.SendObjectType).FullName ' this is encapsulated in the SOT class
        Dim transitionStructureName As String = GetType(Module1.TransitionStructure).FullName
        Dim calendarItemStructureName As String = GetType(Module1.CalendarItemStructure).FullName

        If assemblyName = currentAssembly And typeName = projectTypeName Then
        End If

        ' The PROJECTTYPE test comes first. SecureProjectStructure's name does not contain that
        ' text, so it still reaches its own branch below.
        If typeName.ToUpper.Contains("PROJECTTYPE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", projectTypeName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("USERS_TYPE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", usersTypeName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("PROTOSTATUSSTRUCTURE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", protoStatusStructureName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("MEETING_TYPE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", meetingTypeName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("SECUREPROJECTSTRUCTURE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", secureProjectStructureName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("SENDOBJECTTYPE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", sendObjectTypeName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("TRANSITIONSTRUCTURE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", transitionStructureName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("CALENDARITEMSTRUCTURE") Then
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", calendarItemStructureName, currentAssembly))
        ElseIf typeName.ToUpper.Contains("TRAININGRECORDTYPE") Then
        ElseIf typeName.ToUpper.Contains("TRAININGEMPLOYEERECORDTYPE") Then
        ElseIf typeName.ToUpper.Contains("MSDSRECORDTYPE") Then
        ElseIf typeName.ToUpper.Contains("MAINTENANCEREQUESTSTRUCTURE") Then
        Else
            ' The name is tried only inside this assembly. Type.GetType returns Nothing here
            ' instead of throwing when no such type exists, and the check below turns that into an
            ' exception.
            typeToDeserialize = Type.GetType(String.Format("{0}, {1}", typeName, currentAssembly))
        End If

        ' Only the program's own types are read. Any other type the data names is refused instead of
        ' being loaded from the assembly the data names.
        If typeToDeserialize Is Nothing OrElse typeToDeserialize.Assembly IsNot GetType(BinderUniversal).Assembly Then
            ' The four empty branches above, for training, MSDS and maintenance names, leave
            ' typeToDeserialize at Nothing, so those names end here too. The
            ' SerializationException leaves the formatter's Deserialize call and reaches its
            ' caller.
            Throw New SerializationException("Type not allowed: " & typeName)
        End If
        ' The formatter builds this Type and fills its fields by name. The OptionalField marks on
        ' ProjectType therefore decide whether stored data with fewer fields can still be read.
        Return typeToDeserialize
    End Function
End Class

''' <summary>
''' SOT is Serializable and holds one SendObjectType in SendObject, so serializing an SOT writes the
''' nested Data array with it.
''' </summary>
<Serializable>
Friend Class SOT
    <Serializable>
    Friend Structure SendObjectType
        ''' <summary>
        ''' Data defaults to Nothing. Every element placed in it must be of a serializable type, or
        ''' writing the SOT fails.
        ''' </summary>
        Friend Data() As Object
    End Structure

    Friend SendObject As SendObjectType
End Class
