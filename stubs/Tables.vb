' Stand-ins for the suite maker's table classes that NewObject creates, which can't be had: each
' is a record set over the table of its own name (see SAFTableObject).

Namespace Mellaria.SAF.SAFAccount
    Public Class BBooking : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BBookingRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BDBookingO : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BDBookingORow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BDBookingRep : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccInf : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccountCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccountCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccountingYear : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccountType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRAccountTypeRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRPeriod : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BRPeriodBeginning : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BTBooking : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BTBookingRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBooking : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBookingRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBudget : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBudgetRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPStatement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPStatementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPStatmAmount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQBudget : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQBudgetRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQClosingRelation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQClosingRelationRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQListRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQListView : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQStatement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQStatementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BQStatmCondition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBalance : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPBalanceRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPDaybook : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPDaybookRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPDaybookView : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPFlow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPFlowRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPGLedger : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPGLedgerRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class BPGLedgerView : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFArticle
    Public Class DRStore : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRStoreCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRStoreCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GPPriceList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArtCompletion : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArtCompletionRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArticle : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArticleCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArticleCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArticlePriceCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRArticleSubst : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRBarCode : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRClass : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRClassRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCPriceLCompany : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCPriceList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCPriceListRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDepartment : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDepartmentCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDepartmentCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRPriceCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRPriceList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRPriceListRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRPriceLQuantity : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRProject : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRProjectCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRProjectCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRTax : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRUnit : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFCapitalAssets
    Public Class CADocRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CADocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CDAmortizing : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CDConsumption : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CDMovement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CDRebuilding : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CDReceipts : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPMovement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPMovementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPSummary : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CPSummaryRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CRCapitalAssets : Inherits SAFSystem.SAFTableObject : End Class
    Public Class CRCapitalAssetsCat : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFCompany
    Public Class GRBank : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRBankAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompany : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompanyCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompanyCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompanyPriceCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompContPerson : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompDeliveryAddr : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCompReport : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFDocument
    Public Class GDDPurchase : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDDraft : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDDraftRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDocRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDPromptDate : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDTax : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRComment : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCommentType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCurrency : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRCurValue : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDocSeries : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDocType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRTermDelivery : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRTermPayment : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRTermPaymentRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GUDocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GUDocumentRow : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFEmployee
    Public Class EREmployee : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmployeeCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmployeeCatRel : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFFinancialReport
    Public Class FPReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FPReportCustomRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FPReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FQDescCustomRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FQDescRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRCompanyType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRCompanyTypeRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRDescription : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRDescriptionCol : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRDescriptionPeriod : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRDescriptionRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRFormula : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRRole : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRRoleRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRTaxonomy : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRTaxonomyPeriod : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRTaxonomySubst : Inherits SAFSystem.SAFTableObject : End Class
    Public Class FRTaxonomyType : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFManufacturing
    Public Class MOBOM : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOCompletion : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOFillOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOMaterial : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOOperation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MOWorkOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MPReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MPReportDay : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MPReportOperation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MPReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRBOM : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRBOMRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRCapacity : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRCapacityRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MROperation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRResource : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRResourceRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRRoute : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRRouteArtRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRWorkCentre : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRWorkCentreOp : Inherits SAFSystem.SAFTableObject : End Class
    Public Class MRWorkCentreTime : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFPayments
    Public Class VBalanceBank : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VBalanceCash : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDBalanceDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDBank : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDCash : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDVoucher : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDVoucherAddEntry : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VDVoucherRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VRCashDesk : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPBalanceDebt : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPBalanceDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPBalanceVoucher : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPFlow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPFlowDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPFlowRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIBalance : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIBalanceDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIBalancePenalty : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIBalanceRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIKMDInf : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIMadeOutDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIMadeOutPenalty : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPIMadeOutVoucher : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPInvoicesMadeOut : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPPassbook : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPPassbookAmount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPPassbookRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPSettlDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPSettlements : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPSettlVoucher : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPTelebank : Inherits SAFSystem.SAFTableObject : End Class
    Public Class VPTelebankRow : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFPersonnel
    Public Class EPEmplExp : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERActivity : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERDisability : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERDivision : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERDivisionPos : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERDocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmplFreeze : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmploymentAct : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmplPlace : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EREmplType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERHoliday : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERJob : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERLanguage : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPayAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPerson : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonActivity : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonDisability : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonDocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonLanguage : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonSanction : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonSupplies : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonTraining : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonVacation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPersonVBalance : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERPosition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERSanction : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERTraining : Inherits SAFSystem.SAFTableObject : End Class
    Public Class ERWork : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WREducation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonDependent : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonEducation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonWork : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EPPerson : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EPPersonRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EPPersonVacation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class EPPersonVYear : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFPositioning
    Public Class DCurPosBalance : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DOPosition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DOPositionRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPPositionReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRPackage : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRPackageArt : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRPosition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRPositionArtCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRPositionCat : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFPurchase
    Public Class DDOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PDInvoice : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PDInvoiceRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PDOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PDOrderRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PPOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PPSupply : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFRegisters
    Public Class GARegister1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister1Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister1CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister2Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister2CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister3 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister3Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister3CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister4 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister4Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister4CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister5 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister5Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GARegister5CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister1Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister1CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister2Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister2CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister3 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister3Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister3CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister4 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister4Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister4CatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister5 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister5Cat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GBRegister5CatRel : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFSales
    Public Class SDInvoice : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDInvoiceRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDInvoiceRowPenalty : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDOrderRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDSupply : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDSupplyRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SPABC : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SPOrder : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SPShipment : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SPShipmentRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SPTurnover : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SRStatus : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFService
    Public Class GDContract : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDContractDevice : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDContractPeriod : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDContractRecord : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GDContractRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GPCReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GPCReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRContractFormula : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRDeviceType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRObjectCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRObjectCatRecord : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRObjectCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class GRObjectCatRow : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFStore
    Public Class DBalanceStore : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DCurBalanceStore : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DCurDRStockReserve : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DDCostInvD : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DDMovement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DDProduction : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DDStoreDRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPIntrastat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRIntrCNCode : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRIntrCustomsProc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRIntrTermDelivery : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRIntrTransport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRStockReserve : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DRStockReserveRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class PDReceiptD : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDConsignmD : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SDExpenseD : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPABC : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPAMovement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPAMovementAmount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPAMovementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPAMovementSeries : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPInventoryB : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPInventoryBRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPInventoryBSeries : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPRevaluation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPRevaluationRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPSRPrediction : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPSRPredictionRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPSupply : Inherits SAFSystem.SAFTableObject : End Class
    Public Class DPTurnover : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFSystem
    Public Class GRFilter : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFActionLog : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFBTransaction : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFDay : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFFile : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFForms : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFLanguage : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFCheckDelete : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFLocks : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFLog : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFMacro : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFMacroRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFMOption : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFNote : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFNoteCondition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFNoteRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFNoteType : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFOption : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFOptionList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFScript : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFShortcut : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFTree : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFUDefault : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFUGroup : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFURights : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFUser : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFUserOption : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFUTrees : Inherits SAFSystem.SAFTableObject : End Class
    Public Class SAFWidget : Inherits SAFSystem.SAFTableObject : End Class
End Namespace

Namespace Mellaria.SAF.SAFWages
    Public Class WDAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WDHoldback : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WDocument : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WDocumentRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WDPayout : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRDisability : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRDivision : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRDivisionPos : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WREmplFreeze : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WREmploymentAct : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRFormula : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRHoliday : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRIncome : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRJob : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WROECD : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayAccountCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayAccountCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayAccountDep : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayAccountRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldback : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldbackCat : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldbackCatRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldbackMin : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldbackRel : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPayHoldbackRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPerson : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonAuto : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonDisability : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonHoldback : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonHoldbackRate : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonINFEducation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonTimeSheet : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonVacation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPersonVBalance : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRPosition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPINF14 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPINF14Education : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPINF14Loan : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPINF14Row : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetExtras_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetExtras2_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetINF1_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetINF11 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetINF11Row : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetINF1Row_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetL6T6_1_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxRetL7T2_09 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturn : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnExtras : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnExtras2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnINF1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL3 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T4 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T5 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T6 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T6_1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL6T6_2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL7T1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL7T2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL7T2A : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL7T3 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL7T4 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnL8T1 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTaxReturnRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSM : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSD_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL1_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL1B_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL2_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL2B_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL3_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL3_2_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL3_3_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL4_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL5_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL6_140_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL6_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL6_200_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL7_100_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL7_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTSDL7_200_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRINF14Loan : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSD_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL2_2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL3_2_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL3_3_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL3_4 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL6_140_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL6_200_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL7_100_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL7_200_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL7_400_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRTSDL7_500_15 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPStatement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPStatementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPStatmAmount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQList : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQListRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQListRow2 : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQListView : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQStatement : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQStatementRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WQStatmCondition : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPayout : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPayoutRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPayrollTax : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPayrollTaxRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPersonalAccount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPPersonRows : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPReport : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPReportRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPTimeSheet : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPVacation : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPVacationAmount : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPVacationMonth : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPVacationRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WPVacationYear : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRSchedule : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRScheduleDoc : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRSchedulePerson : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRScheduleRec : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRScheduleRecRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRScheduleRow : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRShift : Inherits SAFSystem.SAFTableObject : End Class
    Public Class WRShiftRow : Inherits SAFSystem.SAFTableObject : End Class
End Namespace
