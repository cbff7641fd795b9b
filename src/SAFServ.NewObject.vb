Option Compare Text

Imports Mellaria.SAF.SAFTypeLibNET

Partial Public Class SAFServ
    Implements ISAFServer

    '===================== ISAFServer =====================

    Private Function ISAFServer_NewObject(ByRef obj As String) As ISAFObject Implements ISAFServer.NewObject
        ' Builds the business object whose class name is passed in obj. It attaches the server's
        ' current connection and then runs the access check. While this handler is active, an
        ' error from a constructor, from the SAFConnect assignment or from CheckAccess jumps to
        ' ErrPart. The caller then gets Nothing instead of an exception. Only an unknown name
        ' raises, because that branch turns the handler off first.
        On Error GoTo ErrPart
        ' Every listed Case replaces this Nothing with a new instance. Code after the Select only
        ' runs when a constructor succeeded.
        Dim Ret As ISAFObject = Nothing
        ' Option Compare Text makes these matches case-insensitive, so "bbooking" and "BBOOKING"
        ' both reach the BBooking branch. Spaces still count, so " BBooking" falls to Case Else.
        ' Select Case stops at the first matching label, so a name listed twice in any letter case
        ' leaves the later branch unreachable. Each label equals the simple class name it creates,
        ' but the prefix does not decide the namespace. For example, GRTax comes from SAFArticle
        ' and GRBank from SAFCompany.
        Select Case obj
            '================================= ISAFSystem ==================================
            Case "ISAFObject"
                ' This is the plain implementation class, and it is connected and access-checked
                ' like every other type below.
                Ret = New SAF.SAFSystem.ISAFObjectImpl
            ' A new cache object is built on every call with this key; nothing in this method
            ' keeps or hands back an earlier instance, so two callers asking for "SAFObjCache" get
            ' two separate objects.
            Case "SAFObjCache"
                ' The cache class lives in SAFFunctions, not SAFSystem, yet it goes through the
                ' same connect and access steps as the rest.
                Ret = New SAF.SAFFunctions.SAFObjCache
            ' Both this label and "ISAFObject" create ISAFObjectImpl; which of the two strings the
            ' caller passes is what decides whether the connection and CheckAccess steps follow.
            Case "ISAFObjectProxy"
                ' This creates the same class as "ISAFObject", but the early return skips both the
                ' SAFConnect assignment and CheckAccess. A proxy therefore comes back without the
                ' server connection and without an access check. Dropping this Return would make
                ' proxies connected and checked like the rest.
                Ret = New SAF.SAFSystem.ISAFObjectImpl
                ' An error from the constructor on the line above still jumps to ErrPart and
                ' yields Nothing; only a proxy whose construction succeeded is handed back here,
                ' with no further setup.
                Return Ret
            '================================= SAFAccount ==================================
            Case "BBooking"
                ' Names with suffixes such as Row, View, Rep or Cat are separate keys with their
                ' own classes. BPDaybook, BPDaybookRow and BPDaybookView each need their own Case.
                Ret = New SAF.SAFAccount.BBooking
            ' A header key and its Row key are matched independently and must be complete, so
            ' "BBookingR" or "BBooking Row" matches neither label and ends in Case Else.
            Case "BBookingRow"
                ' Ret is declared as ISAFObject, so each created class has to be usable as that
                ' interface; a conversion that failed at run time would raise inside the handler
                ' and end at ErrPart like a constructor error.
                Ret = New SAF.SAFAccount.BBookingRow
            ' The trailing O is part of the key; "BDBooking" without it has no label in this
            ' Select and is reported as an unknown object.
            Case "BDBookingO"
                Ret = New SAF.SAFAccount.BDBookingO
            Case "BDBookingORow"
                Ret = New SAF.SAFAccount.BDBookingORow
            ' The Rep suffix follows "BDBooking", not "BDBookingO", so this key shares only its
            ' first nine letters with the two labels above and is matched on its own.
            Case "BDBookingRep"
                Ret = New SAF.SAFAccount.BDBookingRep
            Case "BRAccInf"
                Ret = New SAF.SAFAccount.BRAccInf
            Case "BRAccount"
                Ret = New SAF.SAFAccount.BRAccount
            ' Wherever a Cat label and its CatRel label both appear in this method, as here, the
            ' two classes come from the same namespace; a new pair needs two labels.
            Case "BRAccountCat"
                Ret = New SAF.SAFAccount.BRAccountCat
            Case "BRAccountCatRel"
                Ret = New SAF.SAFAccount.BRAccountCatRel
            ' BRAccountingYear and BRAccountType both start with "BRAccount", but a label never
            ' matches by prefix; a longer or shorter name than the label text falls through.
            Case "BRAccountingYear"
                Ret = New SAF.SAFAccount.BRAccountingYear
            Case "BRAccountType"
                Ret = New SAF.SAFAccount.BRAccountType
            ' Rel keys without Cat, such as BRAccountTypeRel, follow the same rule as the CatRel
            ' keys: one exact label, one class.
            Case "BRAccountTypeRel"
                Ret = New SAF.SAFAccount.BRAccountTypeRel
            Case "BRPeriod"
                Ret = New SAF.SAFAccount.BRPeriod
            Case "BRPeriodBeginning"
                Ret = New SAF.SAFAccount.BRPeriodBeginning
            ' BTBooking, BPBooking and BBooking differ only around the second letter; a one-letter
            ' slip in obj that still matches another label builds that other class without any
            ' error.
            Case "BTBooking"
                Ret = New SAF.SAFAccount.BTBooking
            Case "BTBookingRow"
                Ret = New SAF.SAFAccount.BTBookingRow
            Case "BPBooking"
                Ret = New SAF.SAFAccount.BPBooking
            Case "BPBookingRow"
                Ret = New SAF.SAFAccount.BPBookingRow
            ' BPBudget here and BQBudget below are separate keys with separate Row companions; the
            ' letter after B alone picks which class is created.
            Case "BPBudget"
                Ret = New SAF.SAFAccount.BPBudget
            Case "BPBudgetRow"
                Ret = New SAF.SAFAccount.BPBudgetRow
            ' BPStatement, BPStatementRow and BPStatmAmount are mirrored in the wages block by
            ' WPStatement, WPStatementRow and WPStatmAmount, which build SAFWages classes instead
            ' of SAFAccount ones.
            Case "BPStatement"
                Ret = New SAF.SAFAccount.BPStatement
            Case "BPStatementRow"
                Ret = New SAF.SAFAccount.BPStatementRow
            ' The shortened "Statm" spelling is the key itself; "BPStatementAmount" matches no
            ' label and raises as unknown.
            Case "BPStatmAmount"
                Ret = New SAF.SAFAccount.BPStatmAmount
            Case "BQBudget"
                Ret = New SAF.SAFAccount.BQBudget
            Case "BQBudgetRow"
                Ret = New SAF.SAFAccount.BQBudgetRow
            Case "BQClosingRelation"
                Ret = New SAF.SAFAccount.BQClosingRelation
            Case "BQClosingRelationRow"
                Ret = New SAF.SAFAccount.BQClosingRelationRow
            ' The BQList group has one Row key and one View key; its wages counterpart WQList adds
            ' a second row key, WQListRow2, that has no BQ twin.
            Case "BQList"
                Ret = New SAF.SAFAccount.BQList
            Case "BQListRow"
                Ret = New SAF.SAFAccount.BQListRow
            Case "BQListView"
                Ret = New SAF.SAFAccount.BQListView
            ' BQStatement, BQStatementRow and BQStatmCondition are mirrored by WQStatement,
            ' WQStatementRow and WQStatmCondition in the wages block.
            Case "BQStatement"
                Ret = New SAF.SAFAccount.BQStatement
            Case "BQStatementRow"
                Ret = New SAF.SAFAccount.BQStatementRow
            Case "BQStatmCondition"
                Ret = New SAF.SAFAccount.BQStatmCondition
            Case "BPBalance"
                Ret = New SAF.SAFAccount.BPBalance
            Case "BPBalanceRow"
                Ret = New SAF.SAFAccount.BPBalanceRow
            Case "BPDaybook"
                Ret = New SAF.SAFAccount.BPDaybook
            Case "BPDaybookRow"
                Ret = New SAF.SAFAccount.BPDaybookRow
            Case "BPDaybookView"
                Ret = New SAF.SAFAccount.BPDaybookView
            ' BPFlow here and VPFlow in the payments block share the "PFlow" text but come from
            ' different namespaces; the first letter of the key is what separates them.
            Case "BPFlow"
                Ret = New SAF.SAFAccount.BPFlow
            Case "BPFlowRow"
                Ret = New SAF.SAFAccount.BPFlowRow
            ' BPGLedger, BPGLedgerRow and BPGLedgerView are three calls' worth of objects: each
            ' key builds its own class, and each result is connected and access-checked
            ' separately.
            Case "BPGLedger"
                Ret = New SAF.SAFAccount.BPGLedger
            Case "BPGLedgerRow"
                Ret = New SAF.SAFAccount.BPGLedgerRow
            Case "BPGLedgerView"
                Ret = New SAF.SAFAccount.BPGLedgerView
                 '================================= SAFArticle ==================================
            Case "DRStore"
                ' DRStore is built from SAFArticle. Most other D-prefixed stock and store types
                ' are built from SAFStore or SAFPositioning, so check the branch, not the prefix,
                ' to find the class.
                Ret = New SAF.SAFArticle.DRStore
            ' DRStoreCat and DRStoreCatRel stay with DRStore in SAFArticle, even though
            ' DRPositionCat in the positioning block has a similar shape.
            Case "DRStoreCat"
                Ret = New SAF.SAFArticle.DRStoreCat
            Case "DRStoreCatRel"
                Ret = New SAF.SAFArticle.DRStoreCatRel
            ' GPPriceList, GRPriceList and GRCPriceList differ by one or two letters and all come
            ' from SAFArticle, so a typo between them yields a valid but different object rather
            ' than an error.
            Case "GPPriceList"
                ' GPPriceList belongs to SAFArticle, while the similar GP-prefixed GPCReport
                ' further down belongs to SAFService.
                Ret = New SAF.SAFArticle.GPPriceList
            ' GRArtCompletion here and MOCompletion in the manufacturing block share a suffix but
            ' are unrelated keys from different namespaces.
            Case "GRArtCompletion"
                Ret = New SAF.SAFArticle.GRArtCompletion
            Case "GRArtCompletionRow"
                Ret = New SAF.SAFArticle.GRArtCompletionRow
            Case "GRArticle"
                Ret = New SAF.SAFArticle.GRArticle
            Case "GRArticleCat"
                Ret = New SAF.SAFArticle.GRArticleCat
            Case "GRArticleCatRel"
                Ret = New SAF.SAFArticle.GRArticleCatRel
            ' GRArticlePriceCat and GRCompanyPriceCat share a suffix yet come from SAFArticle and
            ' SAFCompany respectively.
            Case "GRArticlePriceCat"
                Ret = New SAF.SAFArticle.GRArticlePriceCat
            Case "GRArticleSubst"
                Ret = New SAF.SAFArticle.GRArticleSubst
            Case "GRBarCode"
                Ret = New SAF.SAFArticle.GRBarCode
            ' GRClass and GRClassRow are a header and Row pair; the Row key is never derived from
            ' the header key, so each must be listed.
            Case "GRClass"
                Ret = New SAF.SAFArticle.GRClass
            Case "GRClassRow"
                Ret = New SAF.SAFArticle.GRClassRow
            Case "GRCPriceLCompany"
                Ret = New SAF.SAFArticle.GRCPriceLCompany
            Case "GRCPriceList"
                Ret = New SAF.SAFArticle.GRCPriceList
            Case "GRCPriceListRel"
                Ret = New SAF.SAFArticle.GRCPriceListRel
            Case "GRDepartment"
                Ret = New SAF.SAFArticle.GRDepartment
            Case "GRDepartmentCat"
                Ret = New SAF.SAFArticle.GRDepartmentCat
            Case "GRDepartmentCatRel"
                Ret = New SAF.SAFArticle.GRDepartmentCatRel
            ' GRPriceCatRel has no GRPriceCat label beside it; passing "GRPriceCat" reaches Case
            ' Else and raises.
            Case "GRPriceCatRel"
                Ret = New SAF.SAFArticle.GRPriceCatRel
            Case "GRPriceList"
                Ret = New SAF.SAFArticle.GRPriceList
            Case "GRPriceListRel"
                Ret = New SAF.SAFArticle.GRPriceListRel
            Case "GRPriceLQuantity"
                Ret = New SAF.SAFArticle.GRPriceLQuantity
            Case "GRProject"
                Ret = New SAF.SAFArticle.GRProject
            Case "GRProjectCat"
                Ret = New SAF.SAFArticle.GRProjectCat
            Case "GRProjectCatRel"
                Ret = New SAF.SAFArticle.GRProjectCatRel
            ' GRTax here and GDTax in the SAFDocument block differ only in their second letter and
            ' create classes from different namespaces.
            Case "GRTax"
                Ret = New SAF.SAFArticle.GRTax
            Case "GRUnit"
                Ret = New SAF.SAFArticle.GRUnit
                '================================= SAFCapitalAssets ==================================
            Case "CADocRow"
                ' Every label in this block starts with C, and no other block holds a C-prefixed
                ' key, so any C-prefixed name either matches here or raises.
                Ret = New SAF.SAFCapitalAssets.CADocRow
            Case "CADocument"
                Ret = New SAF.SAFCapitalAssets.CADocument
            ' The five CD keys have no Row labels here; among these C keys only CADocument,
            ' CPMovement, CPReport and CPSummary come with a Row key.
            Case "CDAmortizing"
                Ret = New SAF.SAFCapitalAssets.CDAmortizing
            Case "CDConsumption"
                Ret = New SAF.SAFCapitalAssets.CDConsumption
            Case "CDMovement"
                Ret = New SAF.SAFCapitalAssets.CDMovement
            Case "CDRebuilding"
                Ret = New SAF.SAFCapitalAssets.CDRebuilding
            ' The trailing s belongs to the key, so "CDReceipts" matches and "CDReceipt" ends in
            ' Case Else.
            Case "CDReceipts"
                Ret = New SAF.SAFCapitalAssets.CDReceipts
            Case "CPMovement"
                Ret = New SAF.SAFCapitalAssets.CPMovement
            Case "CPMovementRow"
                Ret = New SAF.SAFCapitalAssets.CPMovementRow
            Case "CPReport"
                Ret = New SAF.SAFCapitalAssets.CPReport
            Case "CPReportRow"
                Ret = New SAF.SAFCapitalAssets.CPReportRow
            Case "CPSummary"
                Ret = New SAF.SAFCapitalAssets.CPSummary
            Case "CPSummaryRow"
                Ret = New SAF.SAFCapitalAssets.CPSummaryRow
            ' CRCapitalAssetsCat below has no CatRel partner in this method, so the Cat and CatRel
            ' pairing seen in other blocks does not hold for these keys.
            Case "CRCapitalAssets"
                Ret = New SAF.SAFCapitalAssets.CRCapitalAssets
            Case "CRCapitalAssetsCat"
                Ret = New SAF.SAFCapitalAssets.CRCapitalAssetsCat
                        '================================= SAFCompany ==================================
            Case "GRBank"
                ' GR-prefixed names are spread over SAFArticle, SAFCompany, SAFDocument,
                ' SAFService and SAFSystem. Each branch names the namespace that supplies the
                ' class.
                Ret = New SAF.SAFCompany.GRBank
            Case "GRBankAccount"
                Ret = New SAF.SAFCompany.GRBankAccount
            ' GRCompany and its Cat, CatRel and PriceCat keys all come from SAFCompany, while
            ' FRCompanyType in the financial report block is a separate key.
            Case "GRCompany"
                Ret = New SAF.SAFCompany.GRCompany
            Case "GRCompanyCat"
                Ret = New SAF.SAFCompany.GRCompanyCat
            Case "GRCompanyCatRel"
                Ret = New SAF.SAFCompany.GRCompanyCatRel
            Case "GRCompanyPriceCat"
                Ret = New SAF.SAFCompany.GRCompanyPriceCat
            ' Shortened keys such as GRCompContPerson and GRCompDeliveryAddr are matched exactly
            ' as spelled here; a fuller spelling is not treated as the same name.
            Case "GRCompContPerson"
                Ret = New SAF.SAFCompany.GRCompContPerson
            Case "GRCompDeliveryAddr"
                Ret = New SAF.SAFCompany.GRCompDeliveryAddr
            ' GRCompReport here and GRReport in the SAFDocument block are separate keys for
            ' classes in separate namespaces.
            Case "GRCompReport"
                Ret = New SAF.SAFCompany.GRCompReport
                        '================================= SAFDocument ==================================
            Case "GDDPurchase"
                ' GDDPurchase is created from SAFDocument, not from SAFPurchase.
                Ret = New SAF.SAFDocument.GDDPurchase
            Case "GDDraft"
                Ret = New SAF.SAFDocument.GDDraft
            Case "GDDraftRow"
                Ret = New SAF.SAFDocument.GDDraftRow
            ' GDocRel and GDocument share the "GDoc" start; the shorter label never matches the
            ' longer name, so each needs its own entry.
            Case "GDocRel"
                Ret = New SAF.SAFDocument.GDocRel
            Case "GDocument"
                Ret = New SAF.SAFDocument.GDocument
            Case "GDPromptDate"
                Ret = New SAF.SAFDocument.GDPromptDate
            Case "GDTax"
                Ret = New SAF.SAFDocument.GDTax
            Case "GRComment"
                Ret = New SAF.SAFDocument.GRComment
            Case "GRCommentType"
                Ret = New SAF.SAFDocument.GRCommentType
            ' GRCurrency and GRCurValue are distinct keys; only the second uses the shortened
            ' "Cur" form.
            Case "GRCurrency"
                Ret = New SAF.SAFDocument.GRCurrency
            Case "GRCurValue"
                Ret = New SAF.SAFDocument.GRCurValue
            Case "GRDocSeries"
                Ret = New SAF.SAFDocument.GRDocSeries
            Case "GRDocType"
                Ret = New SAF.SAFDocument.GRDocType
            Case "GRReport"
                Ret = New SAF.SAFDocument.GRReport
            Case "GRTermDelivery"
                Ret = New SAF.SAFDocument.GRTermDelivery
            ' GRTermPayment and GRTermDelivery belong to SAFDocument, while DRIntrTermDelivery in
            ' the store block is a separate key despite the shared "TermDelivery" text.
            Case "GRTermPayment"
                Ret = New SAF.SAFDocument.GRTermPayment
            Case "GRTermPaymentRow"
                Ret = New SAF.SAFDocument.GRTermPaymentRow
            ' GUDocument and GDocument differ only in their second letter, yet each has its own
            ' label and class.
            Case "GUDocument"
                Ret = New SAF.SAFDocument.GUDocument
            Case "GUDocumentRow"
                Ret = New SAF.SAFDocument.GUDocumentRow
            '================================= SAFEmployee ==================================
            Case "EREmployee"
                ' Only these three ER-prefixed names come from SAFEmployee. The remaining ER
                ' names, such as ERPerson and ERDivision, come from SAFPersonnel.
                Ret = New SAF.SAFEmployee.EREmployee
            ' EREmployeeCat and EREmployeeCatRel stay in SAFEmployee with EREmployee, unlike the
            ' ER keys of the personnel block further down.
            Case "EREmployeeCat"
                Ret = New SAF.SAFEmployee.EREmployeeCat
            Case "EREmployeeCatRel"
                Ret = New SAF.SAFEmployee.EREmployeeCatRel
                '================================= SAFFinancialReport ==================================
            Case "FPReport"
                ' Every label in this block starts with F, and no other block holds an F-prefixed
                ' key, so any F-prefixed name either matches here or raises.
                Ret = New SAF.SAFFinancialReport.FPReport
            ' FPReportCustomRow and FPReportRow are separate keys; "Custom" is not an optional
            ' part of either name.
            Case "FPReportCustomRow"
                Ret = New SAF.SAFFinancialReport.FPReportCustomRow
            Case "FPReportRow"
                Ret = New SAF.SAFFinancialReport.FPReportRow
            ' The "Desc" keys here are shortened forms that are distinct from the FRDescription
            ' keys below; each spelling maps to its own class.
            Case "FQDescCustomRow"
                Ret = New SAF.SAFFinancialReport.FQDescCustomRow
            Case "FQDescRow"
                Ret = New SAF.SAFFinancialReport.FQDescRow
            Case "FRCompanyType"
                Ret = New SAF.SAFFinancialReport.FRCompanyType
            Case "FRCompanyTypeRel"
                Ret = New SAF.SAFFinancialReport.FRCompanyTypeRel
            Case "FRDescription"
                Ret = New SAF.SAFFinancialReport.FRDescription
            Case "FRDescriptionCol"
                Ret = New SAF.SAFFinancialReport.FRDescriptionCol
            Case "FRDescriptionPeriod"
                Ret = New SAF.SAFFinancialReport.FRDescriptionPeriod
            Case "FRDescriptionRow"
                Ret = New SAF.SAFFinancialReport.FRDescriptionRow
            ' FRFormula, WRFormula and GRContractFormula are three keys from three namespaces; the
            ' full text of obj decides which one is built.
            Case "FRFormula"
                Ret = New SAF.SAFFinancialReport.FRFormula
            Case "FRRole"
                Ret = New SAF.SAFFinancialReport.FRRole
            Case "FRRoleRel"
                Ret = New SAF.SAFFinancialReport.FRRoleRel
            ' FRTaxonomy and its Period, Subst and Type keys are four separate labels; none of the
            ' longer names is reached by passing only "FRTaxonomy".
            Case "FRTaxonomy"
                Ret = New SAF.SAFFinancialReport.FRTaxonomy
            Case "FRTaxonomyPeriod"
                Ret = New SAF.SAFFinancialReport.FRTaxonomyPeriod
            Case "FRTaxonomySubst"
                Ret = New SAF.SAFFinancialReport.FRTaxonomySubst
            Case "FRTaxonomyType"
                Ret = New SAF.SAFFinancialReport.FRTaxonomyType
                '================================= SAFManufacturing ==================================
            Case "MOBOM"
                ' The 23 labels in this block are exactly the 23 tables that
                ' FillTableInfos_SAFManufacturing registers. Nothing here derives one list from
                ' the other, so a new manufacturing object needs an entry in both places.
                Ret = New SAF.SAFManufacturing.MOBOM
            Case "MOCompletion"
                Ret = New SAF.SAFManufacturing.MOCompletion
            Case "MOFillOrder"
                ' MOFillOrder is the table given a hidden UpdateTableStruc function in
                ' FillTableInfos_SAFManufacturing; here it is created, connected and checked like
                ' every other key.
                Ret = New SAF.SAFManufacturing.MOFillOrder
            Case "MOMaterial"
                Ret = New SAF.SAFManufacturing.MOMaterial
            Case "MOOperation"
                ' MOOperation and MROperation, like MOBOM and MRBOM, differ only in their second
                ' letter and create different classes.
                Ret = New SAF.SAFManufacturing.MOOperation
            Case "MOOrder"
                ' MOOrder, MOWorkOrder and MPReport are the tables with an AfterUpdate entry in
                ' FillTableInfos_SAFManufacturing, yet this method treats them the same as the
                ' rest.
                Ret = New SAF.SAFManufacturing.MOOrder
            Case "MOWorkOrder"
                ' MOWorkOrder carries the CreateWarehouseDoc function in the table settings; the
                ' object built here goes through SAFConnect and CheckAccess before it is returned,
                ' as for every non-proxy key.
                Ret = New SAF.SAFManufacturing.MOWorkOrder
            Case "MPReport"
                ' MPReport is the only manufacturing table flagged IsReport in
                ' FillTableInfos_SAFManufacturing; MPReportDay, MPReportOperation and MPReportRow
                ' are separate keys built next to it.
                Ret = New SAF.SAFManufacturing.MPReport
            Case "MPReportDay"
                Ret = New SAF.SAFManufacturing.MPReportDay
            Case "MPReportOperation"
                Ret = New SAF.SAFManufacturing.MPReportOperation
            Case "MPReportRow"
                Ret = New SAF.SAFManufacturing.MPReportRow
            Case "MRBOM"
                Ret = New SAF.SAFManufacturing.MRBOM
            Case "MRBOMRow"
                Ret = New SAF.SAFManufacturing.MRBOMRow
            Case "MRCapacity"
                ' MRCapacity, MRResource, MRRoute and MRWorkCentre are the tables flagged
                ' IsRegister in FillTableInfos_SAFManufacturing; their companion keys are built
                ' here the same way.
                Ret = New SAF.SAFManufacturing.MRCapacity
            Case "MRCapacityRow"
                Ret = New SAF.SAFManufacturing.MRCapacityRow
            Case "MROperation"
                Ret = New SAF.SAFManufacturing.MROperation
            Case "MRResource"
                Ret = New SAF.SAFManufacturing.MRResource
            Case "MRResourceRow"
                Ret = New SAF.SAFManufacturing.MRResourceRow
            Case "MRRoute"
                Ret = New SAF.SAFManufacturing.MRRoute
            Case "MRRouteArtRel"
                Ret = New SAF.SAFManufacturing.MRRouteArtRel
            Case "MRWorkCentre"
                ' The "Centre" spelling is the key itself, so "MRWorkCenter" matches no label and
                ' raises.
                Ret = New SAF.SAFManufacturing.MRWorkCentre
            Case "MRWorkCentreOp"
                Ret = New SAF.SAFManufacturing.MRWorkCentreOp
            Case "MRWorkCentreTime"
                Ret = New SAF.SAFManufacturing.MRWorkCentreTime
                '================================= SAFPayments ==================================
            Case "VBalanceBank"
                ' VBalanceBank and VBalanceCash have B as their second letter, unlike the D, R and
                ' P keys that follow; VDBank and VDCash below are different classes.
                Ret = New SAF.SAFPayments.VBalanceBank
            Case "VBalanceCash"
                Ret = New SAF.SAFPayments.VBalanceCash
            ' VDBalanceDoc, VPBalanceDoc and VPIBalanceDoc are three keys that differ only in the
            ' letters after V, each creating its own SAFPayments class.
            Case "VDBalanceDoc"
                Ret = New SAF.SAFPayments.VDBalanceDoc
            Case "VDBank"
                Ret = New SAF.SAFPayments.VDBank
            Case "VDCash"
                Ret = New SAF.SAFPayments.VDCash
            Case "VDVoucher"
                Ret = New SAF.SAFPayments.VDVoucher
            ' VDVoucherAddEntry is matched as one whole string; it is not a variant of VDVoucher
            ' chosen by this method.
            Case "VDVoucherAddEntry"
                Ret = New SAF.SAFPayments.VDVoucherAddEntry
            Case "VDVoucherRow"
                Ret = New SAF.SAFPayments.VDVoucherRow
            Case "VRCashDesk"
                Ret = New SAF.SAFPayments.VRCashDesk
            ' VPBalanceDebt, VPBalanceDoc and VPBalanceVoucher share the "VPBalance" stem, but no
            ' label exists for the bare stem, so "VPBalance" raises.
            Case "VPBalanceDebt"
                Ret = New SAF.SAFPayments.VPBalanceDebt
            Case "VPBalanceDoc"
                Ret = New SAF.SAFPayments.VPBalanceDoc
            Case "VPBalanceVoucher"
                Ret = New SAF.SAFPayments.VPBalanceVoucher
            Case "VPFlow"
                Ret = New SAF.SAFPayments.VPFlow
            Case "VPFlowDoc"
                Ret = New SAF.SAFPayments.VPFlowDoc
            Case "VPFlowRow"
                Ret = New SAF.SAFPayments.VPFlowRow
            ' VPIBalance and the VPBalance keys above differ by one letter, and each builds a
            ' different class.
            Case "VPIBalance"
                Ret = New SAF.SAFPayments.VPIBalance
            Case "VPIBalanceDoc"
                Ret = New SAF.SAFPayments.VPIBalanceDoc
            Case "VPIBalancePenalty"
                Ret = New SAF.SAFPayments.VPIBalancePenalty
            Case "VPIBalanceRow"
                Ret = New SAF.SAFPayments.VPIBalanceRow
            Case "VPIKMDInf"
                Ret = New SAF.SAFPayments.VPIKMDInf
            Case "VPIMadeOutDoc"
                Ret = New SAF.SAFPayments.VPIMadeOutDoc
            ' VPIMadeOutPenalty, like VPIBalancePenalty and SDInvoiceRowPenalty, is a separate
            ' key; the Penalty suffix never modifies another key's object.
            Case "VPIMadeOutPenalty"
                Ret = New SAF.SAFPayments.VPIMadeOutPenalty
            Case "VPIMadeOutVoucher"
                Ret = New SAF.SAFPayments.VPIMadeOutVoucher
            Case "VPInvoicesMadeOut"
                Ret = New SAF.SAFPayments.VPInvoicesMadeOut
            Case "VPPassbook"
                Ret = New SAF.SAFPayments.VPPassbook
            Case "VPPassbookAmount"
                Ret = New SAF.SAFPayments.VPPassbookAmount
            Case "VPPassbookRow"
                Ret = New SAF.SAFPayments.VPPassbookRow
            ' VPSettlDoc, VPSettlements and VPSettlVoucher share a stem; only the full strings
            ' match, so "VPSettl" alone ends in Case Else.
            Case "VPSettlDoc"
                Ret = New SAF.SAFPayments.VPSettlDoc
            Case "VPSettlements"
                Ret = New SAF.SAFPayments.VPSettlements
            Case "VPSettlVoucher"
                Ret = New SAF.SAFPayments.VPSettlVoucher
            ' VPTelebank and VPTelebankRow close the payments keys; like the other pairs, the Row
            ' object comes from its own label.
            Case "VPTelebank"
                Ret = New SAF.SAFPayments.VPTelebank
            Case "VPTelebankRow"
                Ret = New SAF.SAFPayments.VPTelebankRow
                '================================= SAFPersonnel ==================================
            Case "EPEmplExp"
                ' Several names here have a WR-prefixed counterpart in the wages block, for
                ' example ERDisability and WRDisability, ERDivision and WRDivision, and
                ' EREmplFreeze and WREmplFreeze. They are distinct keys mapped to distinct classes
                ' in different namespaces.
                Ret = New SAF.SAFPersonnel.EPEmplExp
            Case "ERActivity"
                Ret = New SAF.SAFPersonnel.ERActivity
            Case "ERDisability"
                Ret = New SAF.SAFPersonnel.ERDisability
            Case "ERDivision"
                Ret = New SAF.SAFPersonnel.ERDivision
            Case "ERDivisionPos"
                Ret = New SAF.SAFPersonnel.ERDivisionPos
            ' ERDocument and ERPersonDocument are separate keys, and both come from SAFPersonnel.
            Case "ERDocument"
                Ret = New SAF.SAFPersonnel.ERDocument
            Case "EREmplFreeze"
                Ret = New SAF.SAFPersonnel.EREmplFreeze
            Case "EREmploymentAct"
                Ret = New SAF.SAFPersonnel.EREmploymentAct
            Case "EREmplPlace"
                Ret = New SAF.SAFPersonnel.EREmplPlace
            Case "EREmplType"
                Ret = New SAF.SAFPersonnel.EREmplType
            Case "ERHoliday"
                Ret = New SAF.SAFPersonnel.ERHoliday
            Case "ERJob"
                Ret = New SAF.SAFPersonnel.ERJob
            Case "ERLanguage"
                Ret = New SAF.SAFPersonnel.ERLanguage
            Case "ERPayAccount"
                Ret = New SAF.SAFPersonnel.ERPayAccount
            ' ERPerson here, EPPerson later in this block and WRPerson in the wages block are
            ' three keys for three classes; the first two letters choose among them.
            Case "ERPerson"
                Ret = New SAF.SAFPersonnel.ERPerson
            ' Several of the ERPerson keys reuse an earlier ER name after "ERPerson", as with
            ' ERActivity and ERPersonActivity; adding one ER key does not make its ERPerson form
            ' reachable.
            Case "ERPersonActivity"
                Ret = New SAF.SAFPersonnel.ERPersonActivity
            Case "ERPersonDisability"
                Ret = New SAF.SAFPersonnel.ERPersonDisability
            Case "ERPersonDocument"
                Ret = New SAF.SAFPersonnel.ERPersonDocument
            Case "ERPersonLanguage"
                Ret = New SAF.SAFPersonnel.ERPersonLanguage
            Case "ERPersonSanction"
                Ret = New SAF.SAFPersonnel.ERPersonSanction
            Case "ERPersonSupplies"
                Ret = New SAF.SAFPersonnel.ERPersonSupplies
            Case "ERPersonTraining"
                Ret = New SAF.SAFPersonnel.ERPersonTraining
            Case "ERPersonVacation"
                Ret = New SAF.SAFPersonnel.ERPersonVacation
            ' ERPersonVBalance here and WRPersonVBalance in the wages block come from different
            ' namespaces even though only the second letter differs.
            Case "ERPersonVBalance"
                Ret = New SAF.SAFPersonnel.ERPersonVBalance
            Case "ERPosition"
                Ret = New SAF.SAFPersonnel.ERPosition
            Case "ERSanction"
                Ret = New SAF.SAFPersonnel.ERSanction
            Case "ERTraining"
                Ret = New SAF.SAFPersonnel.ERTraining
            Case "ERWork"
                Ret = New SAF.SAFPersonnel.ERWork
            Case "WREducation"
                ' WREducation, WRPersonDependent, WRPersonEducation and WRPersonWork are built
                ' from SAFPersonnel, even though the other WR-prefixed names are built from
                ' SAFWages.
                Ret = New SAF.SAFPersonnel.WREducation
            ' WRPersonDependent, WRPersonEducation and WRPersonWork come from SAFPersonnel; the
            ' WRPerson keys of the wages block, such as WRPersonINFEducation, are different names.
            Case "WRPersonDependent"
                Ret = New SAF.SAFPersonnel.WRPersonDependent
            Case "WRPersonEducation"
                Ret = New SAF.SAFPersonnel.WRPersonEducation
            Case "WRPersonWork"
                Ret = New SAF.SAFPersonnel.WRPersonWork
            ' Label order inside a Select does not affect matching as long as no label repeats, so
            ' the EP keys placed here instead of beside EPEmplExp behave the same.
            Case "EPPerson"
                Ret = New SAF.SAFPersonnel.EPPerson
            Case "EPPersonRow"
                Ret = New SAF.SAFPersonnel.EPPersonRow
            Case "EPPersonVacation"
                Ret = New SAF.SAFPersonnel.EPPersonVacation
            Case "EPPersonVYear"
                Ret = New SAF.SAFPersonnel.EPPersonVYear

                '================================= SAFPositioning ==================================
            Case "DCurPosBalance"
                ' DCurPosBalance here and DCurBalanceStore and DCurDRStockReserve in the store
                ' block share the "DCur" start but come from SAFPositioning and SAFStore
                ' respectively.
                Ret = New SAF.SAFPositioning.DCurPosBalance
            Case "DOPosition"
                Ret = New SAF.SAFPositioning.DOPosition
            Case "DOPositionRow"
                Ret = New SAF.SAFPositioning.DOPositionRow
            Case "DPPositionReport"
                Ret = New SAF.SAFPositioning.DPPositionReport
            ' DRPackage and DRPackageArt are separate keys; "Art" is not an optional suffix.
            Case "DRPackage"
                Ret = New SAF.SAFPositioning.DRPackage
            Case "DRPackageArt"
                Ret = New SAF.SAFPositioning.DRPackageArt
            Case "DRPosition"
                Ret = New SAF.SAFPositioning.DRPosition
            ' DRPositionArtCat and DRPositionCat are two separate keys, and neither has a CatRel
            ' label in this method.
            Case "DRPositionArtCat"
                Ret = New SAF.SAFPositioning.DRPositionArtCat
            Case "DRPositionCat"
                Ret = New SAF.SAFPositioning.DRPositionCat
                '================================= SAFPurchase ==================================
            Case "DDOrder"
                ' DDOrder comes from SAFPurchase, while DDMovement, DDProduction and DDCostInvD
                ' come from SAFStore.
                Ret = New SAF.SAFPurchase.DDOrder
            ' PDInvoice here and SDInvoice in the sales block create different classes, and
            ' PDReceiptD in the store block starts with PD too but is built from SAFStore.
            Case "PDInvoice"
                Ret = New SAF.SAFPurchase.PDInvoice
            Case "PDInvoiceRow"
                Ret = New SAF.SAFPurchase.PDInvoiceRow
            Case "PDOrder"
                Ret = New SAF.SAFPurchase.PDOrder
            Case "PDOrderRow"
                Ret = New SAF.SAFPurchase.PDOrderRow
            ' PPOrder, PDOrder, SPOrder, SDOrder and DDOrder are five keys separated only by their
            ' first two letters, each mapped to a different class.
            Case "PPOrder"
                Ret = New SAF.SAFPurchase.PPOrder
            ' PPSupply, SDSupply and DPSupply share a suffix but come from SAFPurchase, SAFSales
            ' and SAFStore respectively.
            Case "PPSupply"
                Ret = New SAF.SAFPurchase.PPSupply
                '================================= SAFRegisters ==================================
            Case "GARegister1"
                ' The registers follow one pattern: two series, GA and GB, each with five numbered
                ' registers, and each register has a base, a Cat and a CatRel class. One more
                ' register number in both series means six new Case labels.
                Ret = New SAF.SAFRegisters.GARegister1
            Case "GARegister1Cat"
                Ret = New SAF.SAFRegisters.GARegister1Cat
            Case "GARegister1CatRel"
                Ret = New SAF.SAFRegisters.GARegister1CatRel
            ' The register number is plain text in the key, so "GARegister6" or "GARegister02" has
            ' no label and raises.
            Case "GARegister2"
                Ret = New SAF.SAFRegisters.GARegister2
            Case "GARegister2Cat"
                Ret = New SAF.SAFRegisters.GARegister2Cat
            Case "GARegister2CatRel"
                Ret = New SAF.SAFRegisters.GARegister2CatRel
            Case "GARegister3"
                Ret = New SAF.SAFRegisters.GARegister3
            Case "GARegister3Cat"
                Ret = New SAF.SAFRegisters.GARegister3Cat
            Case "GARegister3CatRel"
                Ret = New SAF.SAFRegisters.GARegister3CatRel
            Case "GARegister4"
                Ret = New SAF.SAFRegisters.GARegister4
            Case "GARegister4Cat"
                Ret = New SAF.SAFRegisters.GARegister4Cat
            Case "GARegister4CatRel"
                Ret = New SAF.SAFRegisters.GARegister4CatRel
            Case "GARegister5"
                Ret = New SAF.SAFRegisters.GARegister5
            Case "GARegister5Cat"
                Ret = New SAF.SAFRegisters.GARegister5Cat
            Case "GARegister5CatRel"
                Ret = New SAF.SAFRegisters.GARegister5CatRel
            ' The GB keys mirror the GA keys with the same numbers and suffixes; the second letter
            ' alone selects which series is built.
            Case "GBRegister1"
                Ret = New SAF.SAFRegisters.GBRegister1
            Case "GBRegister1Cat"
                Ret = New SAF.SAFRegisters.GBRegister1Cat
            Case "GBRegister1CatRel"
                Ret = New SAF.SAFRegisters.GBRegister1CatRel
            Case "GBRegister2"
                Ret = New SAF.SAFRegisters.GBRegister2
            Case "GBRegister2Cat"
                Ret = New SAF.SAFRegisters.GBRegister2Cat
            Case "GBRegister2CatRel"
                Ret = New SAF.SAFRegisters.GBRegister2CatRel
            Case "GBRegister3"
                Ret = New SAF.SAFRegisters.GBRegister3
            Case "GBRegister3Cat"
                Ret = New SAF.SAFRegisters.GBRegister3Cat
            Case "GBRegister3CatRel"
                Ret = New SAF.SAFRegisters.GBRegister3CatRel
            Case "GBRegister4"
                Ret = New SAF.SAFRegisters.GBRegister4
            Case "GBRegister4Cat"
                Ret = New SAF.SAFRegisters.GBRegister4Cat
            Case "GBRegister4CatRel"
                Ret = New SAF.SAFRegisters.GBRegister4CatRel
            Case "GBRegister5"
                Ret = New SAF.SAFRegisters.GBRegister5
            Case "GBRegister5Cat"
                Ret = New SAF.SAFRegisters.GBRegister5Cat
            Case "GBRegister5CatRel"
                Ret = New SAF.SAFRegisters.GBRegister5CatRel
                '================================= SAFSales ==================================
            Case "SDInvoice"
                ' SDInvoice, SDInvoiceRow and SDInvoiceRowPenalty are three labels; each longer
                ' name is a key of its own, not an extension of the shorter one.
                Ret = New SAF.SAFSales.SDInvoice
            Case "SDInvoiceRow"
                Ret = New SAF.SAFSales.SDInvoiceRow
            Case "SDInvoiceRowPenalty"
                Ret = New SAF.SAFSales.SDInvoiceRowPenalty
            Case "SDOrder"
                Ret = New SAF.SAFSales.SDOrder
            Case "SDOrderRow"
                Ret = New SAF.SAFSales.SDOrderRow
            Case "SDSupply"
                Ret = New SAF.SAFSales.SDSupply
            Case "SDSupplyRow"
                Ret = New SAF.SAFSales.SDSupplyRow
            Case "SPABC"
                ' SPABC in SAFSales and DPABC in SAFStore are separate keys for separate classes.
                Ret = New SAF.SAFSales.SPABC
            ' SPOrder and SDOrder above differ only in their second letter and create different
            ' SAFSales classes.
            Case "SPOrder"
                Ret = New SAF.SAFSales.SPOrder
            Case "SPShipment"
                Ret = New SAF.SAFSales.SPShipment
            Case "SPShipmentRow"
                Ret = New SAF.SAFSales.SPShipmentRow
            ' SPTurnover here and DPTurnover in the store block are separate keys from separate
            ' namespaces.
            Case "SPTurnover"
                Ret = New SAF.SAFSales.SPTurnover
            ' SRStatus is the only SR-prefixed key; the other sales keys start with SD or SP.
            Case "SRStatus"
                Ret = New SAF.SAFSales.SRStatus
                '================================= SAFService ==================================
            Case "GDContract"
                ' Contract types come from SAFService, although the other GD-prefixed document
                ' types, such as GDDraft and GDTax, come from SAFDocument.
                Ret = New SAF.SAFService.GDContract
            ' The GDContract keys with Device, Period, Record and Row suffixes are each matched
            ' whole; none is built by passing "GDContract".
            Case "GDContractDevice"
                Ret = New SAF.SAFService.GDContractDevice
            Case "GDContractPeriod"
                Ret = New SAF.SAFService.GDContractPeriod
            Case "GDContractRecord"
                Ret = New SAF.SAFService.GDContractRecord
            Case "GDContractRow"
                Ret = New SAF.SAFService.GDContractRow
            ' GPCReport and GPCReportRow come from SAFService, while CPReport and CPReportRow in
            ' the capital assets block are different keys.
            Case "GPCReport"
                Ret = New SAF.SAFService.GPCReport
            Case "GPCReportRow"
                Ret = New SAF.SAFService.GPCReportRow
            Case "GRContractFormula"
                Ret = New SAF.SAFService.GRContractFormula
            Case "GRDeviceType"
                Ret = New SAF.SAFService.GRDeviceType
            ' This block holds GRObjectCat and its related keys but no plain GRObject label, so
            ' "GRObject" reaches Case Else and raises.
            Case "GRObjectCat"
                Ret = New SAF.SAFService.GRObjectCat
            Case "GRObjectCatRecord"
                Ret = New SAF.SAFService.GRObjectCatRecord
            Case "GRObjectCatRel"
                Ret = New SAF.SAFService.GRObjectCatRel
            Case "GRObjectCatRow"
                Ret = New SAF.SAFService.GRObjectCatRow
                '================================= SAFStore ==================================
            Case "DBalanceStore"
                ' DBalanceStore and DCurBalanceStore are separate keys; the "Cur" part is not
                ' optional.
                Ret = New SAF.SAFStore.DBalanceStore
            Case "DCurBalanceStore"
                Ret = New SAF.SAFStore.DCurBalanceStore
            Case "DCurDRStockReserve"
                Ret = New SAF.SAFStore.DCurDRStockReserve
            Case "DDCostInvD"
                Ret = New SAF.SAFStore.DDCostInvD
            Case "DDMovement"
                Ret = New SAF.SAFStore.DDMovement
            Case "DDProduction"
                Ret = New SAF.SAFStore.DDProduction
            Case "DDStoreDRow"
                Ret = New SAF.SAFStore.DDStoreDRow
            ' DPIntrastat and the four DRIntr keys below share a stem, yet each has its own label
            ' and class.
            Case "DPIntrastat"
                Ret = New SAF.SAFStore.DPIntrastat
            Case "DRIntrCNCode"
                Ret = New SAF.SAFStore.DRIntrCNCode
            Case "DRIntrCustomsProc"
                Ret = New SAF.SAFStore.DRIntrCustomsProc
            Case "DRIntrTermDelivery"
                Ret = New SAF.SAFStore.DRIntrTermDelivery
            Case "DRIntrTransport"
                Ret = New SAF.SAFStore.DRIntrTransport
            ' DRStockReserve, DRStockReserveRel and DCurDRStockReserve are three keys; the "DCur"
            ' form is matched only by its own label.
            Case "DRStockReserve"
                Ret = New SAF.SAFStore.DRStockReserve
            Case "DRStockReserveRel"
                Ret = New SAF.SAFStore.DRStockReserveRel
            ' PDReceiptD, SDConsignmD and SDExpenseD use the PD and SD prefixes of the purchase
            ' and sales blocks but are built from SAFStore.
            Case "PDReceiptD"
                Ret = New SAF.SAFStore.PDReceiptD
            Case "SDConsignmD"
                Ret = New SAF.SAFStore.SDConsignmD
            Case "SDExpenseD"
                Ret = New SAF.SAFStore.SDExpenseD
            Case "DPABC"
                Ret = New SAF.SAFStore.DPABC
            ' DPAMovement and its Amount, Row and Series keys are four labels; a new suffix for
            ' this group would need its own Case.
            Case "DPAMovement"
                Ret = New SAF.SAFStore.DPAMovement
            Case "DPAMovementAmount"
                Ret = New SAF.SAFStore.DPAMovementAmount
            Case "DPAMovementRow"
                Ret = New SAF.SAFStore.DPAMovementRow
            Case "DPAMovementSeries"
                Ret = New SAF.SAFStore.DPAMovementSeries
            ' DPInventoryB, DPInventoryBRow and DPInventoryBSeries keep the B before the suffix;
            ' "DPInventory" without it has no label.
            Case "DPInventoryB"
                Ret = New SAF.SAFStore.DPInventoryB
            Case "DPInventoryBRow"
                Ret = New SAF.SAFStore.DPInventoryBRow
            Case "DPInventoryBSeries"
                Ret = New SAF.SAFStore.DPInventoryBSeries
            Case "DPRevaluation"
                Ret = New SAF.SAFStore.DPRevaluation
            Case "DPRevaluationRow"
                Ret = New SAF.SAFStore.DPRevaluationRow
            ' DPSRPrediction and DPSRPredictionRow form a header and Row pair from SAFStore.
            Case "DPSRPrediction"
                Ret = New SAF.SAFStore.DPSRPrediction
            Case "DPSRPredictionRow"
                Ret = New SAF.SAFStore.DPSRPredictionRow
            Case "DPSupply"
                Ret = New SAF.SAFStore.DPSupply
            Case "DPTurnover"
                Ret = New SAF.SAFStore.DPTurnover
                '================================= SAFSystem ==================================
            Case "GRFilter"
                ' GRFilter is created from SAFSystem, not from one of the modules that hold the
                ' other GR-prefixed names.
                Ret = New SAF.SAFSystem.GRFilter
            ' From here the keys carry the SAF prefix; SAFObjCache in the first block also starts
            ' with SAF but is built from SAFFunctions.
            Case "SAFActionLog"
                Ret = New SAF.SAFSystem.SAFActionLog
            Case "SAFBTransaction"
                Ret = New SAF.SAFSystem.SAFBTransaction
            Case "SAFDay"
                Ret = New SAF.SAFSystem.SAFDay
            Case "SAFFile"
                Ret = New SAF.SAFSystem.SAFFile
            Case "SAFForms"
                Ret = New SAF.SAFSystem.SAFForms
            Case "SAFLanguage"
                Ret = New SAF.SAFSystem.SAFLanguage
            Case "SAFCheckDelete"
                Ret = New SAF.SAFSystem.SAFCheckDelete
            ' SAFLocks and SAFLog differ only in their endings; each call builds a new instance,
            ' so separate callers never share one.
            Case "SAFLocks"
                Ret = New SAF.SAFSystem.SAFLocks
            Case "SAFLog"
                Ret = New SAF.SAFSystem.SAFLog
            ' SAFMacro and SAFMacroRow, and SAFNote with its Condition, Row and Type keys, each
            ' map one label to one class.
            Case "SAFMacro"
                Ret = New SAF.SAFSystem.SAFMacro
            Case "SAFMacroRow"
                Ret = New SAF.SAFSystem.SAFMacroRow
            Case "SAFMOption"
                Ret = New SAF.SAFSystem.SAFMOption
            Case "SAFNote"
                Ret = New SAF.SAFSystem.SAFNote
            Case "SAFNoteCondition"
                Ret = New SAF.SAFSystem.SAFNoteCondition
            Case "SAFNoteRow"
                Ret = New SAF.SAFSystem.SAFNoteRow
            Case "SAFNoteType"
                Ret = New SAF.SAFSystem.SAFNoteType
            ' SAFOption, SAFMOption, SAFOptionList and SAFUserOption are four separate keys; none
            ' matches another by prefix.
            Case "SAFOption"
                Ret = New SAF.SAFSystem.SAFOption
            Case "SAFOptionList"
                Ret = New SAF.SAFSystem.SAFOptionList
            Case "SAFScript"
                Ret = New SAF.SAFSystem.SAFScript
            Case "SAFShortcut"
                Ret = New SAF.SAFSystem.SAFShortcut
            Case "SAFTree"
                Ret = New SAF.SAFSystem.SAFTree
            ' The SAFU keys, SAFUDefault, SAFUGroup, SAFURights and SAFUTrees, are distinct from
            ' SAFUser and SAFUserOption, and "SAFUTrees" is distinct from "SAFTree".
            Case "SAFUDefault"
                Ret = New SAF.SAFSystem.SAFUDefault
            Case "SAFUGroup"
                Ret = New SAF.SAFSystem.SAFUGroup
            Case "SAFURights"
                Ret = New SAF.SAFSystem.SAFURights
            ' SAFUser, like every key except the proxy, gets the server connection and passes
            ' through CheckAccess before it is returned.
            Case "SAFUser"
                Ret = New SAF.SAFSystem.SAFUser
            Case "SAFUserOption"
                Ret = New SAF.SAFSystem.SAFUserOption
            Case "SAFUTrees"
                Ret = New SAF.SAFSystem.SAFUTrees
            Case "SAFWidget"
                Ret = New SAF.SAFSystem.SAFWidget
                '================================= SAFWages ==================================
            Case "WDAccount"
                ' The wages block also holds many WR-prefixed names whose personnel counterparts
                ' are ER-prefixed. Keep the two sets apart when adding cases.
                Ret = New SAF.SAFWages.WDAccount
            Case "WDHoldback"
                Ret = New SAF.SAFWages.WDHoldback
            ' WDocument and GDocument differ only in their first letter and come from SAFWages and
            ' SAFDocument respectively.
            Case "WDocument"
                Ret = New SAF.SAFWages.WDocument
            Case "WDocumentRow"
                Ret = New SAF.SAFWages.WDocumentRow
            Case "WDPayout"
                Ret = New SAF.SAFWages.WDPayout
            Case "WRDisability"
                Ret = New SAF.SAFWages.WRDisability
            Case "WRDivision"
                Ret = New SAF.SAFWages.WRDivision
            Case "WRDivisionPos"
                Ret = New SAF.SAFWages.WRDivisionPos
            Case "WREmplFreeze"
                Ret = New SAF.SAFWages.WREmplFreeze
            Case "WREmploymentAct"
                Ret = New SAF.SAFWages.WREmploymentAct
            ' WRFormula is the wages formula key; FRFormula and GRContractFormula elsewhere are
            ' separate labels.
            Case "WRFormula"
                Ret = New SAF.SAFWages.WRFormula
            Case "WRHoliday"
                Ret = New SAF.SAFWages.WRHoliday
            Case "WRIncome"
                Ret = New SAF.SAFWages.WRIncome
            Case "WRJob"
                Ret = New SAF.SAFWages.WRJob
            Case "WROECD"
                Ret = New SAF.SAFWages.WROECD
            Case "WRPayAccount"
                Ret = New SAF.SAFWages.WRPayAccount
            ' The WRPayAccount keys add Cat, CatRel, Dep and Rel suffixes, and each suffix is its
            ' own label.
            Case "WRPayAccountCat"
                Ret = New SAF.SAFWages.WRPayAccountCat
            Case "WRPayAccountCatRel"
                Ret = New SAF.SAFWages.WRPayAccountCatRel
            Case "WRPayAccountDep"
                Ret = New SAF.SAFWages.WRPayAccountDep
            Case "WRPayAccountRel"
                Ret = New SAF.SAFWages.WRPayAccountRel
            ' The WRPayHoldback keys repeat the WRPayAccount suffixes Cat, CatRel and Rel and add
            ' Min and Row; each one needs its own Case.
            Case "WRPayHoldback"
                Ret = New SAF.SAFWages.WRPayHoldback
            Case "WRPayHoldbackCat"
                Ret = New SAF.SAFWages.WRPayHoldbackCat
            Case "WRPayHoldbackCatRel"
                Ret = New SAF.SAFWages.WRPayHoldbackCatRel
            Case "WRPayHoldbackMin"
                Ret = New SAF.SAFWages.WRPayHoldbackMin
            Case "WRPayHoldbackRel"
                Ret = New SAF.SAFWages.WRPayHoldbackRel
            Case "WRPayHoldbackRow"
                Ret = New SAF.SAFWages.WRPayHoldbackRow
            ' WRPerson and the WRPerson keys that follow come from SAFWages, while ERPerson in the
            ' personnel block is a different key and class.
            Case "WRPerson"
                Ret = New SAF.SAFWages.WRPerson
            Case "WRPersonAccount"
                Ret = New SAF.SAFWages.WRPersonAccount
            Case "WRPersonAuto"
                Ret = New SAF.SAFWages.WRPersonAuto
            Case "WRPersonDisability"
                Ret = New SAF.SAFWages.WRPersonDisability
            Case "WRPersonHoldback"
                Ret = New SAF.SAFWages.WRPersonHoldback
            Case "WRPersonHoldbackRate"
                Ret = New SAF.SAFWages.WRPersonHoldbackRate
            ' WRPersonINFEducation here and WRPersonEducation in the personnel block are different
            ' keys from different namespaces.
            Case "WRPersonINFEducation"
                Ret = New SAF.SAFWages.WRPersonINFEducation
            Case "WRPersonTimeSheet"
                Ret = New SAF.SAFWages.WRPersonTimeSheet
            Case "WRPersonVacation"
                Ret = New SAF.SAFWages.WRPersonVacation
            Case "WRPersonVBalance"
                Ret = New SAF.SAFWages.WRPersonVBalance
            Case "WRPosition"
                Ret = New SAF.SAFWages.WRPosition
            ' WPINF14 and its Education, Loan and Row keys come from SAFWages; WRINF14Loan further
            ' down is a separate key.
            Case "WPINF14"
                Ret = New SAF.SAFWages.WPINF14
            Case "WPINF14Education"
                Ret = New SAF.SAFWages.WPINF14Education
            Case "WPINF14Loan"
                Ret = New SAF.SAFWages.WPINF14Loan
            Case "WPINF14Row"
                Ret = New SAF.SAFWages.WPINF14Row
            Case "WPTaxRetExtras_09"
                ' Suffixes such as _09 are part of the key. "WPTaxRetExtras_09" and
                ' "WPTaxReturnExtras" are separate names for separate classes, and both must be
                ' spelled in full.
                Ret = New SAF.SAFWages.WPTaxRetExtras_09
            Case "WPTaxRetExtras2_09"
                Ret = New SAF.SAFWages.WPTaxRetExtras2_09
            Case "WPTaxRetINF1_09"
                Ret = New SAF.SAFWages.WPTaxRetINF1_09
            ' WPTaxRetINF11 and WPTaxRetINF11Row have no _09 suffix, while WPTaxRetINF1_09 does;
            ' each suffix must match exactly as the label spells it.
            Case "WPTaxRetINF11"
                Ret = New SAF.SAFWages.WPTaxRetINF11
            Case "WPTaxRetINF11Row"
                Ret = New SAF.SAFWages.WPTaxRetINF11Row
            ' The suffix comes after Row in this key, so "WPTaxRetINF1Row_09" matches and
            ' "WPTaxRetINF1_09Row" does not.
            Case "WPTaxRetINF1Row_09"
                Ret = New SAF.SAFWages.WPTaxRetINF1Row_09
            ' WPTaxRetL6T6_1_09 here and WPTaxReturnL6T6_1 below are different labels for
            ' different classes.
            Case "WPTaxRetL6T6_1_09"
                Ret = New SAF.SAFWages.WPTaxRetL6T6_1_09
            Case "WPTaxRetL7T2_09"
                Ret = New SAF.SAFWages.WPTaxRetL7T2_09
            ' The keys from here on spell "Return" in full; using the shorter "Ret" form instead
            ' selects a different label or none at all.
            Case "WPTaxReturn"
                Ret = New SAF.SAFWages.WPTaxReturn
            Case "WPTaxReturnExtras"
                Ret = New SAF.SAFWages.WPTaxReturnExtras
            Case "WPTaxReturnExtras2"
                Ret = New SAF.SAFWages.WPTaxReturnExtras2
            Case "WPTaxReturnINF1"
                Ret = New SAF.SAFWages.WPTaxReturnINF1
            Case "WPTaxReturnL3"
                Ret = New SAF.SAFWages.WPTaxReturnL3
            ' The L and T numbers are matched as text, so WPTaxReturnL6T6, WPTaxReturnL6T6_1 and
            ' WPTaxReturnL6T6_2 are three unrelated keys.
            Case "WPTaxReturnL6T1"
                Ret = New SAF.SAFWages.WPTaxReturnL6T1
            Case "WPTaxReturnL6T4"
                Ret = New SAF.SAFWages.WPTaxReturnL6T4
            Case "WPTaxReturnL6T5"
                Ret = New SAF.SAFWages.WPTaxReturnL6T5
            Case "WPTaxReturnL6T6"
                Ret = New SAF.SAFWages.WPTaxReturnL6T6
            Case "WPTaxReturnL6T6_1"
                Ret = New SAF.SAFWages.WPTaxReturnL6T6_1
            Case "WPTaxReturnL6T6_2"
                Ret = New SAF.SAFWages.WPTaxReturnL6T6_2
            Case "WPTaxReturnL7T1"
                Ret = New SAF.SAFWages.WPTaxReturnL7T1
            Case "WPTaxReturnL7T2"
                Ret = New SAF.SAFWages.WPTaxReturnL7T2
            ' The trailing A makes this key different from WPTaxReturnL7T2 above; only its letter
            ' case is ignored.
            Case "WPTaxReturnL7T2A"
                Ret = New SAF.SAFWages.WPTaxReturnL7T2A
            Case "WPTaxReturnL7T3"
                Ret = New SAF.SAFWages.WPTaxReturnL7T3
            Case "WPTaxReturnL7T4"
                Ret = New SAF.SAFWages.WPTaxReturnL7T4
            Case "WPTaxReturnL8T1"
                Ret = New SAF.SAFWages.WPTaxReturnL8T1
            Case "WPTaxReturnRow"
                Ret = New SAF.SAFWages.WPTaxReturnRow
            ' WPTSM is a separate key from the WPTSD_15 keys below and shares no suffix rule with
            ' them.
            Case "WPTSM"
                Ret = New SAF.SAFWages.WPTSM
            Case "WPTSD_15"
                ' A name without its _15 suffix, such as "WPTSD", has no branch of its own and
                ' ends in Case Else.
                Ret = New SAF.SAFWages.WPTSD_15
            Case "WPTSDL1_15"
                Ret = New SAF.SAFWages.WPTSDL1_15
            ' The B sits before the _15 suffix, so "WPTSDL1B_15" matches and "WPTSDL1_15B" does
            ' not.
            Case "WPTSDL1B_15"
                Ret = New SAF.SAFWages.WPTSDL1B_15
            Case "WPTSDL2_15"
                Ret = New SAF.SAFWages.WPTSDL2_15
            Case "WPTSDL2B_15"
                Ret = New SAF.SAFWages.WPTSDL2B_15
            Case "WPTSDL3_15"
                Ret = New SAF.SAFWages.WPTSDL3_15
            Case "WPTSDL3_2_15"
                Ret = New SAF.SAFWages.WPTSDL3_2_15
            Case "WPTSDL3_3_15"
                Ret = New SAF.SAFWages.WPTSDL3_3_15
            Case "WPTSDL4_15"
                Ret = New SAF.SAFWages.WPTSDL4_15
            Case "WPTSDL5_15"
                Ret = New SAF.SAFWages.WPTSDL5_15
            Case "WPTSDL6_140_15"
                ' The numeric parts, such as _140 and _200, are matched as plain text.
                ' "WPTSDL6_140_15" and "WPTSDL6_200_15" are unrelated keys to this Select.
                Ret = New SAF.SAFWages.WPTSDL6_140_15
            Case "WPTSDL6_15"
                Ret = New SAF.SAFWages.WPTSDL6_15
            Case "WPTSDL6_200_15"
                Ret = New SAF.SAFWages.WPTSDL6_200_15
            Case "WPTSDL7_100_15"
                Ret = New SAF.SAFWages.WPTSDL7_100_15
            Case "WPTSDL7_15"
                Ret = New SAF.SAFWages.WPTSDL7_15
            Case "WPTSDL7_200_15"
                Ret = New SAF.SAFWages.WPTSDL7_200_15
            ' WRINF14Loan and WPINF14Loan differ only in their second letter and build different
            ' SAFWages classes.
            Case "WRINF14Loan"
                Ret = New SAF.SAFWages.WRINF14Loan
            ' The WRTSD keys parallel the WPTSD keys but not one for one: WRTSDL2_2 and WRTSDL3_4
            ' have no _15 suffix, and WRTSDL7_400_15 and WRTSDL7_500_15 have no WP counterpart.
            Case "WRTSD_15"
                Ret = New SAF.SAFWages.WRTSD_15
            ' This key ends in _2, so "WRTSDL2_15" has no label and ends in Case Else.
            Case "WRTSDL2_2"
                Ret = New SAF.SAFWages.WRTSDL2_2
            Case "WRTSDL3_2_15"
                Ret = New SAF.SAFWages.WRTSDL3_2_15
            Case "WRTSDL3_3_15"
                Ret = New SAF.SAFWages.WRTSDL3_3_15
            Case "WRTSDL3_4"
                Ret = New SAF.SAFWages.WRTSDL3_4
            Case "WRTSDL6_140_15"
                Ret = New SAF.SAFWages.WRTSDL6_140_15
            Case "WRTSDL6_200_15"
                Ret = New SAF.SAFWages.WRTSDL6_200_15
            Case "WRTSDL7_100_15"
                Ret = New SAF.SAFWages.WRTSDL7_100_15
            Case "WRTSDL7_200_15"
                Ret = New SAF.SAFWages.WRTSDL7_200_15
            Case "WRTSDL7_400_15"
                Ret = New SAF.SAFWages.WRTSDL7_400_15
            Case "WRTSDL7_500_15"
                Ret = New SAF.SAFWages.WRTSDL7_500_15
            ' WPStatement, WPStatementRow and WPStatmAmount mirror the BP keys of the account
            ' block but build SAFWages classes.
            Case "WPStatement"
                Ret = New SAF.SAFWages.WPStatement
            Case "WPStatementRow"
                Ret = New SAF.SAFWages.WPStatementRow
            Case "WPStatmAmount"
                Ret = New SAF.SAFWages.WPStatmAmount
            Case "WQList"
                Ret = New SAF.SAFWages.WQList
            Case "WQListRow"
                Ret = New SAF.SAFWages.WQListRow
            ' WQListRow2 is a second row key beside WQListRow; the digit is part of the name, and
            ' each returns its own class.
            Case "WQListRow2"
                Ret = New SAF.SAFWages.WQListRow2
            Case "WQListView"
                Ret = New SAF.SAFWages.WQListView
            Case "WQReport"
                Ret = New SAF.SAFWages.WQReport
            Case "WQReportRow"
                Ret = New SAF.SAFWages.WQReportRow
            Case "WQStatement"
                Ret = New SAF.SAFWages.WQStatement
            Case "WQStatementRow"
                Ret = New SAF.SAFWages.WQStatementRow
            Case "WQStatmCondition"
                Ret = New SAF.SAFWages.WQStatmCondition
            ' WPPayout and WDPayout above differ in their second letter and build different
            ' classes.
            Case "WPPayout"
                Ret = New SAF.SAFWages.WPPayout
            Case "WPPayoutRow"
                Ret = New SAF.SAFWages.WPPayoutRow
            Case "WPPayrollTax"
                Ret = New SAF.SAFWages.WPPayrollTax
            Case "WPPayrollTaxRow"
                Ret = New SAF.SAFWages.WPPayrollTaxRow
            Case "WPPersonalAccount"
                Ret = New SAF.SAFWages.WPPersonalAccount
            ' WPPersonRows ends with a plural s, unlike the Row keys elsewhere, so "WPPersonRow"
            ' does not match it.
            Case "WPPersonRows"
                Ret = New SAF.SAFWages.WPPersonRows
            Case "WPReport"
                Ret = New SAF.SAFWages.WPReport
            Case "WPReportRow"
                Ret = New SAF.SAFWages.WPReportRow
            ' WPTimeSheet here and WRPersonTimeSheet above are separate keys for separate classes.
            Case "WPTimeSheet"
                Ret = New SAF.SAFWages.WPTimeSheet
            ' WPVacation and its Amount, Month, Row and Year keys are five separate labels, and
            ' none of them matches a shorter or longer name.
            Case "WPVacation"
                Ret = New SAF.SAFWages.WPVacation
            Case "WPVacationAmount"
                Ret = New SAF.SAFWages.WPVacationAmount
            Case "WPVacationMonth"
                Ret = New SAF.SAFWages.WPVacationMonth
            Case "WPVacationRow"
                Ret = New SAF.SAFWages.WPVacationRow
            Case "WPVacationYear"
                Ret = New SAF.SAFWages.WPVacationYear
            ' WRSchedule with its Doc, Person, Rec, RecRow and Row keys are six labels;
            ' WRScheduleRecRow is matched only as the whole string.
            Case "WRSchedule"
                Ret = New SAF.SAFWages.WRSchedule
            Case "WRScheduleDoc"
                Ret = New SAF.SAFWages.WRScheduleDoc
            Case "WRSchedulePerson"
                Ret = New SAF.SAFWages.WRSchedulePerson
            Case "WRScheduleRec"
                Ret = New SAF.SAFWages.WRScheduleRec
            Case "WRScheduleRecRow"
                Ret = New SAF.SAFWages.WRScheduleRecRow
            Case "WRScheduleRow"
                Ret = New SAF.SAFWages.WRScheduleRow
            Case "WRShift"
                Ret = New SAF.SAFWages.WRShift
            ' WRShiftRow is the last named key; any name still unmatched after it continues to
            ' Case Else.
            Case "WRShiftRow"
                Ret = New SAF.SAFWages.WRShiftRow

            ' Any name not listed above lands here, including Nothing, which the string comparison
            ' treats like an empty string.
            Case Else
                ' The ErrPart handler must be switched off before raising. Otherwise the Raise
                ' below would jump to ErrPart, and the caller would only see Nothing, the same
                ' result as a failed constructor or access check.
                On Error GoTo 0
                ' Err.Raise is given only a number, so it takes Source and Description from the
                ' Err object. Clear removes leftover values from any earlier error before those
                ' two are set. For example, obj = "GRArtikel" raises with Source "SAFServer" and
                ' Description "GRArtikel: ISAFObject does not exist".
                Err.Clear()
                Err.Source = "SAFServer"
                ' Description is built from obj as passed, with no trimming or change of case, so
                ' any spaces or letter case the caller used appear in the message unchanged.
                Err.Description = obj & ": ISAFObject does not exist"
                ' This number reaches the caller as a raised error. That keeps an unknown name
                ' apart from the Nothing returned for the other failures.
                Err.Raise(-2147220882)
                Return Ret
        End Select
        ' By this point Ret is a new instance, because the proxy returned early and unknown names
        ' raised. The connection is attached before CheckAccess, so the check always sees a
        ' connected object. If either step fails, ErrPart returns Nothing and the partly set-up
        ' instance is not handed back.
        Ret.SAFConnect = mSAFConnect
        ' This gets obj exactly as the caller passed it, which may differ in letter case from the
        ' Case label that matched. If CheckAccess raises, control goes to ErrPart like any other
        ' error inside the handler's range.
        CheckAccess(Ret, obj)
        ' Only an object that was connected and got through CheckAccess without an error reaches
        ' this Return; any failure on the way ends at ErrPart instead.
        Return Ret
' This is reached only from errors raised while the handler at the top is active: construction,
' the SAFConnect assignment and CheckAccess. The error is not raised again, so callers have to
' test the result for Nothing.
ErrPart:
        ' The Nothing returned here carries no error number or text, so a failed construction
        ' cannot be told apart from a failed access check by the result alone.
        Return Nothing
    End Function

End Class
