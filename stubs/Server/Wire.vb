' Stand-in for the wire types of the PrivoLia project server: copies, field for field, of the client's
' own serialized structures (src/Module1.DataTypes.vb ProjectType and SecureProjectStructure, src/Module1.HelperClasses.vb
' CalendarItemStructure). WireBinder reads the client's files and requests by type keyword, as the
' client's BinderUniversal does, and writes these types under the client's names, so the client reads
' them with or without its binder.
Imports System.Runtime.Serialization

<Serializable> Public Structure ProjectType
        Public DataVersion As Integer
        Public DevLocation, HoldReminderDate As String
        <OptionalField> Public Status As String
        Public Number, Requestor, Customer, EnteredBy, EnteredDate, RequestedDate, Title, Description As String
        <OptionalField> Public DescriptionFormatted As String
        Public AssignedEngineer, AssignedProduction, AssignedSales, AssignedMarketing, AssignedPurchasing, AssignedOther, AssignedOther2, AssignedOther3 As String
        Public AssignedOther4 As String
        <OptionalField> Public AssignedEngineer2, AssignedProgramManager, AssignedProjectManager, AssignedMfgEngineer, AssignedSales2, AssignedQuality, AssignedTraining, AssignedCS As String
        <OptionalField> Public AssignedBizDev, AssignedBizTech, AssignedChannel, AssignedEurope, AssignedFinance, AssignedMolding, AssignedSalesAdmin, AssignedValidation As String
        <OptionalField> Public AssignedRMA, AssignedEventCoordinator As String
        <OptionalField> Public Timeline() As String
        <OptionalField> Public Initiative, ProgramType, dh As String
        Public Tier As Integer
        Public PrototypeNeeded As Boolean
        Public PrototypeDate, PrototypeDescription As String
        Public PrototypeQuantity As Integer
        Public PrototypeActualDate, PrototypeDeliveredDate, PrototypeApproval As String
        Public SampleNeeded As Boolean
        Public SampleDate, SampleDescription As String
        Public SampleQuantity As Integer
        Public SampleActualDate, SampleDelieveredDate, SampleApproval As String
        Public FeedbackNeeded As Boolean
        Public FeedbackDate, FeedbackDescription, FeedbackActualDate, FeedbackApproval, FeedbackDeliveredDate As String
        Public ReplacesNeeded As Boolean
        Public ReplacesPart, TransitionPlan, MarketingRequired, MarketingDate, MarketingDescription, MarketingActualDate As String
        Public CatalogNeeded, PhotoNeeded As Boolean
        Public CostGoal, CostActual, ToolingBudget, ToolingActual As Double
        Public QtyGoal As Integer
        Public CustomerWillingPay As Double
        Public Start, EngineeringStart, MarketingStart, SalesStart, ProductionStart, PurchasingStart, Finish, EngineeringFinish As String
        Public MarketingFinish, SalesFinish, ProductionFinish, PurchasingFinish, FinishBy, ApprovedToProceedBy, ApprovedToProceedDate, RejectedReason As String
        Public RejectedDate, RejectedBy, HoldDate, HoldReason, HoldBy, Attachments As String
        Public MeetingNotes(), MeetingSubjects(), MeetingDates(), MeetingAttendees() As String
        Public MeetingTotal As Integer
        Public UserNote(), UserNoteDate() As String
        Public UserNoteQty As Integer
        Public UserNoteID(), TaskDescription() As String
        Public TaskTotal As Integer
        Public TaskAssignedTo(), TaskAssignedOn(), TaskAssignedBy(), TaskRequestFinish(), TaskActualFinish(), TaskNote() As String
        <OptionalField> Public TaskTimePhase() As String
        <OptionalField> Public TaskHours() As Double
        <OptionalField> Public TaskID() As String
        Public AffectedParts, EngineeringJournal, MarketingJournal, PurchasingJournal, ProductionJournal, SalesJournal, AdministrativeJournal, QualityJournal As String
        <OptionalField> Public ProductJournal As String
        Public ProductFamily, Log As String
        Public CostIntEngBudget, CostIntEngProto, CostIntEngActual, CostExtEngBudget, CostExtEngProto, CostExtEngActual, CostIntMktgBudget, CostIntMktgProto As Double
        Public CostIntMktgActual, CostExtMktgBudget, CostExtMktgProto, CostExtMktgActual, CostAdminBudget, CostAdminProto, CostAdminActual, CostToolingBudget As Double
        Public CostToolingProto, CostToolingActual, CostMaterialBudget, CostMaterialProto, CostMaterialActual, CostLaborBudget, CostLaborProto, CostLaborActual As Double
        Public ProgramLife, SellingCost, TotalProtoCost As Double
        Public ValidationPlan, ValidationResult As String
        Public validationCompleted As Integer
        Public ValidationCompletionDate, SamplesRequestedBy, SamplesRequestedDate, PrototypesRequestedBy, PrototypesRequestedDate, FeedbackRequestedBy, FeedbackRequestedDate, FinishDateChange As String
        Public TargetMarkets, CustomerName, CustomerPhone, CustomerExt As String
        Public OpportunityInSalesForce As Boolean
        Public OpportunityName, OpportunityOtherParts, SalesPipelineStage As String
        Public Funded, CustomerPaysDevCosts, Budgeted As Boolean
        Public DevelopmentCost, ExpectedBudget As Integer
        Public CustomerPurchaseProto As Boolean
        Public DecisionMakerName, DecisionMakerTitle, DecisionMakerPhone, DecisionMakerExt, DecisionMakerFax, DecisionMakerEmail As String
        Public FirstSOCommitment As Integer
        Public ProjectLifetime As Double
        Public WorstCasePurchaseDate, Risk, MarketSize As String
        Public EDrawingNeeded As Boolean
        Public EdrawingNeededDate As String
        Public ExternalScopeOfWork As Boolean
        Public ProjectCriteria As String
        Public ProductCost, ProductPrice As Double
        Public PricingProduct As String
        Public ProductCost2, ProductPrice2 As Double
        Public PricingProduct2 As String
        Public ProductCost3, ProductPrice3 As Double
        Public PricingProduct3 As String
        Public ProductCost4, ProductPrice4 As Double
        Public PricingProduct4 As String
        Public ProductCost5, ProductPrice5 As Double
        Public PricingProduct5 As String
        Public ProductCost6, ProductPrice6 As Double
        Public PricingProduct6 As String
        Public ProductCost7, ProductPrice7 As Double
        Public PricingProduct7 As String
        Public ProductCost8, ProductPrice8 As Double
        Public PricingProduct8 As String
        Public ProductCost9, ProductPrice9 As Double
        Public PricingProduct9, PricingFormula, PricingReasoning, PricingProductFamily, PricingProductFamily2, PricingProductFamily3, PricingProductFamily4, PricingProductFamily5 As String
        Public PricingProductFamily6, PricingProductFamily7, PricingProductFamily8, PricingProductFamily9, ExternalScopeOfWorkReviewers, ExternalScopeOfWorkDocument, AccessGroup, EngHoldParts As String
        <OptionalField> Public Priority As String
        <OptionalField> Public TotalHours As Double
        <OptionalField> Public ProductManagementMemo, ScopeMemo As String
End Structure

<Serializable> Public Structure SecureProjectStructure
    Public Project, ProjectCopy As ProjectType
    Public Checksum, OldLocation, NewLocation As String
End Structure

<Serializable> Public Structure CalendarItemStructure
    Public StartDate, EndDate As Date
    Public Description, Resource As String
    Public ItemType As Integer
    Public ID, UserID As String
    Public NoUserID As Boolean
    Public Rule As String
End Structure

Friend NotInheritable Class WireBinder
    Inherits SerializationBinder

    Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
        Dim Name As String = typeName.ToUpperInvariant
        If Name.Contains("SECUREPROJECTSTRUCTURE") Then Return GetType(SecureProjectStructure)
        If Name.Contains("PROJECTTYPE") Then Return GetType(ProjectType)
        If Name.Contains("CALENDARITEMSTRUCTURE") Then Return GetType(CalendarItemStructure)
        Return Nothing
    End Function

    Public Overrides Sub BindToName(serializedType As Type, ByRef assemblyName As String, ByRef typeName As String)
        If serializedType.Assembly Is GetType(WireBinder).Assembly Then
            assemblyName = "PrivoLia"
            typeName = "PrivoLia.Module1+" & serializedType.Name
        End If
    End Sub
End Class
