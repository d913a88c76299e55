' Holds one row of the Config table in memory and moves it between the database and its fields.
' Find loads the fields from a SELECT, and Update writes the same columns back inside a
' transaction, filtered by company code. The overload of Find that takes a company code also
' inserts a starting row when that company has none and the code is non-empty, then resets the
' fields to their defaults. The constructor and Class_Initialize_Renamed set the defaults that
' remain whenever a guarded column comes back NULL. The mandatory-field setting is held both as an
' integer and as a lazily built GMandatoryFields object, and Update and the MandatoryFields
' property keep the two aligned.
Imports GBasic

''' <summary>
''' Every public property except MandatoryFields is a plain get/set over its mvar field. Adding a
''' setting therefore means touching the field, Class_Initialize_Renamed, both Find queries and
''' their readers, the INSERT column and value lists, and the UPDATE statement.
''' </summary>
Public Class GCConfig
    ''' <summary>
    ''' Info-list codes and their company codes come in pairs, for example InfoListCountry with
    ''' ILCountry_CompanyCode. Each pair is written and read together as two Config columns.
    ''' </summary>
    Private mvarInfoListCountry As New GBString
    Private mvarILCountry_CompanyCode As New GBString
    Private mvarInfoListNationality As New GBString
    Private mvarILNationality_CompanyCode As New GBString
    Private mvarInfoListIdentity As New GBString
    Private mvarILIdentity_CompanyCode As New GBString
    Private mvarInfoListCause As New GBString
    Private mvarILCause_CompanyCode As New GBString
    Private mvarInfoListHeading As New GBString
    Private mvarILHeading_CompanyCode As New GBString
    Private mvarCardSystemCode As New GBString
    ''' <summary>
    ''' Booleans are wrapped in GBBoolean so that Update can render them through
    ''' VBtoSQL(GGCI.BaseType), which ties the literal to the connected database type.
    ''' </summary>
    Private mvarSaleHisto As New GBBoolean
    ''' <summary>
    ''' IdClient and CardQuantity are enum values stored as plain numbers. Update writes them with
    ''' CStr, and Find reads them with CInt only when the column is not NULL.
    ''' </summary>
    Private mvarIdClient As EIDClient
    Private mvarCardQuantity As ECardQuantity
    Private mvarNVCClientSelection As New GBBoolean
    Private mvarWarnIfNotValid As New GBBoolean
    Private mvarOrderEndPaymentType As New GBString
    Private mvarOEndPayment_CompanyCode As New GBString
    Private mvarOrderCreditPaymentType As New GBString
    Private mvarOCreditPayment_CompanyCode As New GBString
    Private mvarOrderCancelReasonList As New GBString
    Private mvarOCancelReason_CompanyCode As New GBString
    ''' <summary>
    ''' These day counts are GBInteger wrappers, so they are written through VBtoSQL like the string
    ''' settings.
    ''' </summary>
    Private mvarOrderNbDaysBeforeSale As New GBInteger
    Private mvarOrderNbDaysBeforeSending As New GBInteger
    Private mvarOrderSourceList As New GBString
    Private mvarOSource_CompanyCode As New GBString
    Private mvarOSourceForQueue As New GBString
    Private mvarOrderStatusList As New GBString
    Private mvarOStatus_CompanyCode As New GBString
    Private mvarOrderPrintingSupport As New GBString
    Private mvarOPrintSupport_CompanyCode As New GBString

    ''' <summary>
    ''' Invoice kinds for small and big orders are persisted as the numeric value of the enum, using
    ''' CStr on write and CInt on read.
    ''' </summary>
    Private mvarSmallOrderInvoice As GData.GDeclaration.EDeliveryNoteProperties
    Private mvarBigOrderInvoice As GData.GDeclaration.EDeliveryNoteProperties
    Private mvarOrderInvoiceCopyQuantity As Integer
    Private mvarOrderInvoiceTitle As New GBString
    Private mvarOrderBodyText As New GBString
    Private mvarQuoteInvoiceTitle As New GBString
    Private mvarQuoteBodyText As New GBString
    ''' <summary>
    ''' A quote validity is a count (QuoteValidityNumberOfRU) paired with the unit it counts in
    ''' (QuoteValidityRefUnit). Find keeps the current values when either column is NULL.
    ''' </summary>
    Private mvarQuoteValidityNumberOfRU As Integer
    Private mvarQuoteValidityRefUnit As GData.GDeclaration.ERefUnit
    Private mvarFamilyTypeList As New GBString
    Private mvarFamilyType_CompanyCode As New GBString
    Private mvarFamilyLinkList As New GBString
    Private mvarFamilyLink_CompanyCode As New GBString
    ''' <summary>
    ''' Integer form of the mandatory-field setting, and the value actually written to the
    ''' MandatoryFields column. Update recomputes it from _mandatoryFields before writing.
    ''' </summary>
    Private mvarMandatoryFields As Integer

    ''' <summary>
    ''' Object form of the same setting. The MandatoryFields getter builds it from
    ''' mvarMandatoryFields on demand, and Find(CompanyCode) rebuilds it at its end.
    ''' </summary>
    Private _mandatoryFields As GMandatoryFields

    ''' <summary>
    ''' Writes every in-memory setting to the Config rows whose CompanyCode matches the argument.
    ''' Returns True only if both the transaction start and the UPDATE succeed. This method creates
    ''' no row; that is left to Find(CompanyCode).
    ''' </summary>
    Public Function Update(CompanyCode As GBString) As Boolean
        Dim mySQL As String
        Dim myCheck As Boolean

        ' Reads through the MandatoryFields getter, which first creates the object from the
        ' integer if it was never built. The column therefore receives the object form of the
        ' setting, including changes made on the instance the getter returned.
        mvarMandatoryFields = MandatoryFields.ToInteger
        ' String and GBInteger wrappers format themselves with VBtoSQL, and booleans pass
        ' GGCI.BaseType. Enums and plain Integers are concatenated as numbers through CStr or
        ' ToString. The order of the SET clauses does not matter, but each column name must match
        ' the one Find selects.
        mySQL = "UPDATE Config SET InfoListCountry=" & mvarInfoListCountry.VBtoSQL & _
                ", ILCountry_CompanyCode=" & mvarILCountry_CompanyCode.VBtoSQL & _
                ", InfoListNationality=" & mvarInfoListNationality.VBtoSQL & _
                ", ILNationality_CompanyCode=" & mvarILNationality_CompanyCode.VBtoSQL & _
                ", InfoListIdentity=" & mvarInfoListIdentity.VBtoSQL & _
                ", ILIdentity_CompanyCode=" & mvarILIdentity_CompanyCode.VBtoSQL & _
                ", InfoListCause=" & mvarInfoListCause.VBtoSQL & _
                ", ILCause_CompanyCode=" & mvarILCause_CompanyCode.VBtoSQL & _
                ", InfoListHeading=" & mvarInfoListHeading.VBtoSQL & _
                ", ILHeading_CompanyCode=" & mvarILHeading_CompanyCode.VBtoSQL & _
                ", CardSystemCode=" & mvarCardSystemCode.VBtoSQL & _
                ", SaleHisto=" & mvarSaleHisto.VBtoSQL(GGCI.BaseType) & _
                ", NVCClientSelection=" & mvarNVCClientSelection.VBtoSQL(GGCI.BaseType) & _
                ", WarnIfNotValid=" & mvarWarnIfNotValid.VBtoSQL(GGCI.BaseType) & _
                ", IdClient=" & CStr(mvarIdClient) & _
                ", CardQuantity=" & CStr(mvarCardQuantity) & _
                ", OrderEndPaymentType=" & mvarOrderEndPaymentType.VBtoSQL & _
                ", OEndPayment_CompanyCode=" & mvarOEndPayment_CompanyCode.VBtoSQL & _
                ", OrderCreditPaymentType=" & mvarOrderCreditPaymentType.VBtoSQL & _
                ", OCreditPayment_CompanyCode=" & mvarOCreditPayment_CompanyCode.VBtoSQL & _
                ", OrderCancelReasonList=" & mvarOrderCancelReasonList.VBtoSQL & _
                ", OCancelReason_CompanyCode=" & mvarOCancelReason_CompanyCode.VBtoSQL & _
                ", OrderNbDaysBeforeSale=" & mvarOrderNbDaysBeforeSale.VBtoSQL & _
                ", OrderNbDaysBeforeSending=" & mvarOrderNbDaysBeforeSending.VBtoSQL & _
                ", OrderSourceList=" & mvarOrderSourceList.VBtoSQL & _
                ", OSource_CompanyCode=" & mvarOSource_CompanyCode.VBtoSQL & _
                ", OSourceForQueue=" & mvarOSourceForQueue.VBtoSQL & _
                ", OrderStatusList=" & mvarOrderStatusList.VBtoSQL & _
                ", OStatus_CompanyCode=" & mvarOStatus_CompanyCode.VBtoSQL & _
                ", OrderPrintingSupport=" & mvarOrderPrintingSupport.VBtoSQL & _
                ", OPrintSupport_CompanyCode=" & mvarOPrintSupport_CompanyCode.VBtoSQL & _
                ", SmallOrderInvoice=" & CStr(mvarSmallOrderInvoice) & _
                ", BigOrderInvoice=" & CStr(mvarBigOrderInvoice) & _
                ", OrderInvoiceCopyQuantity=" & CStr(mvarOrderInvoiceCopyQuantity) & _
                ", OrderInvoiceTitle=" & mvarOrderInvoiceTitle.VBtoSQL & _
                ", FamilyTypeList=" & mvarFamilyTypeList.VBtoSQL & _
                ", FamilyType_CompanyCode=" & mvarFamilyType_CompanyCode.VBtoSQL & _
                ", FamilyLinkList=" & mvarFamilyLinkList.VBtoSQL & _
                ",  FamilyLink_CompanyCode=" & mvarFamilyLink_CompanyCode.VBtoSQL & _
                ", MandatoryFields=" & mvarMandatoryFields.ToString & _
                ", QuoteInvoiceTitle=" & mvarQuoteInvoiceTitle.VBtoSQL & _
                ", OrderBodyText=" & mvarOrderBodyText.VBtoSQL & _
                ", QuoteBodyText=" & mvarQuoteBodyText.VBtoSQL & _
                ", QuoteValidityNumberOfRU=" & mvarQuoteValidityNumberOfRU.ToString & _
                ", QuoteValidityRefUnit=" & CStr(mvarQuoteValidityRefUnit)

        ' The comparison text after CompanyCode comes entirely from VBtoSQLEgal, so this filter
        ' matches the one used by Find(CompanyCode).
        mySQL &= " WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' The UPDATE is sent only after BeginTransaction succeeds. If the transaction cannot
        ' start, no statement runs and the method returns False.
        myCheck = GGCI.BeginTransaction
        If myCheck Then myCheck = GGCI.ExecuteQuery(mySQL)
        ' EndTransaction is called on both paths and receives the success flag, so the outcome of
        ' the UPDATE decides how the transaction is closed. It is called with False even when
        ' BeginTransaction itself failed.
        GGCI.EndTransaction(myCheck)
        ' The return value is the same flag passed to EndTransaction.
        Update = myCheck
    End Function
    ''' <summary>
    ''' Reads the first row of Config with no company filter. TOP 1 caps the count at one, so the
    ''' only failing count is zero. That case is recorded at the planned level and returns False,
    ''' while a failing query is recorded at the abort level.
    ''' </summary>
    Public Function Find() As Boolean
		'#################################################################################################
		'#                                                                                               #
		'#  FONCTION        :   Find                                                                     #
		'# ----------------------------------------------------------------------------------------------#
		'#                                                                                               #
		'#  BUT         :   Recherche la configuration                                             #
		'#  RETOUR      :   True si Trouve car sinon False                                          #
		'#################################################################################################
		Dim mySQL As String
		Dim myCheck As Boolean
		' Starts as Nothing so that the close at the end can tell whether a result set was
		' produced.
		Dim myRs As GBasic.GMDBResultSet = Nothing
		' Row count of the result, set by ExecuteQueryWithResult together with myRs.
		Dim myNbRows As Integer

		' This column list is identical to the one in Find(CompanyCode). The readers below look
		' columns up by name, so every column they read must appear here.
		mySQL = "SELECT TOP 1 InfoListCountry" & _
				",ILCountry_CompanyCode" & _
				",InfoListNationality" & _
				",ILNationality_CompanyCode" & _
				",InfoListIdentity" & _
				",ILIdentity_CompanyCode" & _
				",InfoListCause" & _
				",ILCause_CompanyCode" & _
				",InfoListHeading" & _
				",ILHeading_CompanyCode" & _
				",CardSystemCode" & _
				",SaleHisto" & _
				",IdClient" & _
				",CardQuantity" & _
				",NVCClientSelection, WarnIfNotValid" & _
				", OrderEndPaymentType" & _
				",OEndPayment_CompanyCode" & _
				",OrderCreditPaymentType" & _
				",OCreditPayment_CompanyCode" & _
				",OrderCancelReasonList" & _
				",OCancelReason_CompanyCode" & _
				",OrderNbDaysBeforeSale" & _
				",OrderNbDaysBeforeSending" & _
				",OrderSourceList" & _
				",OSource_CompanyCode" & _
				",OSourceForQueue" & _
				",OrderStatusList" & _
				",OStatus_CompanyCode" & _
				",OrderPrintingSupport" & _
				",OPrintSupport_CompanyCode" & _
				",SmallOrderInvoice" & _
				",BigOrderInvoice" & _
				",OrderInvoiceCopyQuantity" & _
				",OrderInvoiceTitle" & _
				",FamilyTypeList" & _
				",FamilyType_CompanyCode" & _
				",FamilyLinkList" & _
				", FamilyLink_CompanyCode" & _
				",MandatoryFields" & _
				",QuoteInvoiceTitle" & _
				",QuoteBodyText" & _
				",OrderBodyText" & _
				",QuoteValidityNumberOfRU" & _
				",QuoteValidityRefUnit" & _
				" FROM Config"
		' ExecuteQueryWithResult fills myRs and myNbRows; its Boolean only says whether the query
		' ran.
		myCheck = GGCI.ExecuteQueryWithResult(mySQL, myRs, myNbRows)
		If myCheck Then
			' With TOP 1 the count is 0 or 1, so this branch is the case where Config has no row
			' at all.
			If myNbRows <> 1 Then
                ' Recorded at the planned level, unlike the abort level used when the query fails.
                ' The codes 16 and 2 are shared by every error raised in both Find methods.
                GGCI.Error.Init(GGlobal.MMessage, 16, 2, GBasic.GDeclaration.EErrorLevel.EPlanified, "GCConfig", "FindConfig")
				myCheck = False
            Else
                ' String settings go through SQLToVB, which receives the column itself or, for a
                ' few fields, its Value; NULL handling for them lies inside the wrapper. The
                ' boolean and enum fields below are guarded explicitly instead.
                mvarInfoListCountry.SQLToVB(myRs.rdoColumns.Item("infolistcountry"))
				mvarILCountry_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILCountry_CompanyCode"))
				mvarInfoListNationality.SQLToVB(myRs.rdoColumns.Item("InfoListNationality"))
				mvarILNationality_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILNationality_CompanyCode"))
				mvarInfoListIdentity.SQLToVB(myRs.rdoColumns.Item("InfoListIdentity"))
				mvarILIdentity_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILIdentity_CompanyCode"))
				mvarInfoListCause.SQLToVB(myRs.rdoColumns.Item("InfoListCause"))
				mvarILCause_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILCause_CompanyCode"))
				mvarInfoListHeading.SQLToVB(myRs.rdoColumns.Item("InfoListHeading"))
				mvarILHeading_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILHeading_CompanyCode"))
				mvarCardSystemCode.SQLToVB(myRs.rdoColumns.Item("CardSystemCode"))
				' For these booleans and enums a NULL column leaves the current value in place.
				' After construction that value is the default from Class_Initialize_Renamed:
				' False, EIDCCashDesk or ECQOneCard.
				If Not IsDBNull(myRs.rdoColumns.Item("SaleHisto").Value) Then mvarSaleHisto.Value = CBool(myRs.rdoColumns.Item("SaleHisto").Value)
				If Not IsDBNull(myRs.rdoColumns.Item("IdClient").Value) Then mvarIdClient = CInt(myRs.rdoColumns.Item("IdClient").Value)
				If Not IsDBNull(myRs.rdoColumns.Item("CardQuantity").Value) Then mvarCardQuantity = CInt(myRs.rdoColumns.Item("CardQuantity").Value)
				If Not IsDBNull(myRs.rdoColumns.Item("NVCClientSelection").Value) Then mvarNVCClientSelection.Value = CBool(myRs.rdoColumns.Item("NVCClientSelection").Value)
				If Not IsDBNull(myRs.rdoColumns.Item("WarnIfNotValid").Value) Then mvarWarnIfNotValid.Value = CBool(myRs.rdoColumns.Item("WarnIfNotValid").Value)
				mvarOrderEndPaymentType.SQLToVB(myRs.rdoColumns.Item("OrderEndPaymentType"))
				mvarOEndPayment_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OEndPayment_CompanyCode"))
				mvarOrderCreditPaymentType.SQLToVB(myRs.rdoColumns.Item("OrderCreditPaymentType"))
				mvarOCreditPayment_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OCreditPayment_CompanyCode"))
				mvarOrderCancelReasonList.SQLToVB(myRs.rdoColumns.Item("OrderCancelReasonList"))
				mvarOCancelReason_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OCancelReason_CompanyCode"))
				mvarOrderNbDaysBeforeSale.SQLToVB(myRs.rdoColumns.Item("OrderNbDaysBeforeSale"))
				mvarOrderNbDaysBeforeSending.SQLToVB(myRs.rdoColumns.Item("OrderNbDaysBeforeSending"))
				mvarOrderSourceList.SQLToVB(myRs.rdoColumns.Item("OrderSourceList"))
				mvarOSource_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OSource_CompanyCode"))
				mvarOSourceForQueue.SQLToVB(myRs.rdoColumns.Item("OSourceForQueue").Value)
				mvarOStatus_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OStatus_CompanyCode"))
				mvarOrderStatusList.SQLToVB(myRs.rdoColumns.Item("OrderStatusList"))
				mvarOrderPrintingSupport.SQLToVB(myRs.rdoColumns.Item("OrderPrintingSupport"))
				mvarOPrintSupport_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OPrintSupport_CompanyCode"))
				' Enum fields are assigned from CInt, so the column's number becomes the enum
				' member with the same value.
				mvarSmallOrderInvoice = CInt(myRs.rdoColumns.Item("SmallOrderInvoice").Value)
				mvarBigOrderInvoice = CInt(myRs.rdoColumns.Item("BigOrderInvoice").Value)
				mvarOrderInvoiceCopyQuantity = CInt(myRs.rdoColumns.Item("OrderInvoiceCopyQuantity").Value)
				mvarOrderInvoiceTitle.SQLToVB(myRs.rdoColumns.Item("OrderInvoiceTitle").Value)
				mvarFamilyTypeList.SQLToVB(myRs.rdoColumns.Item("FamilyTypeList"))
				mvarFamilyType_CompanyCode.SQLToVB(myRs.rdoColumns.Item("FamilyType_CompanyCode"))
				mvarFamilyLinkList.SQLToVB(myRs.rdoColumns.Item("FamilyLinkList"))
				mvarFamilyLink_CompanyCode.SQLToVB(myRs.rdoColumns.Item("FamilyLink_CompanyCode"))
				' A NULL mask falls back to EMandatoryField.EMFName instead of keeping the
				' previous value, unlike the other guarded columns.
				If Not IsDBNull(myRs.rdoColumns.Item("MandatoryFields").Value) Then
					mvarMandatoryFields = CInt(myRs.rdoColumns.Item("MandatoryFields").Value)
				Else
                    mvarMandatoryFields = EMandatoryField.EMFName
                End If
                ' QuoteInvoiceTitle, OrderBodyText and QuoteBodyText are read in a different order
                ' than they are selected. Lookup is by name, so the order has no effect.
                mvarQuoteInvoiceTitle.SQLToVB(myRs.rdoColumns.Item("QuoteInvoiceTitle").Value)
                mvarOrderBodyText.SQLToVB(myRs.rdoColumns.Item("OrderBodyText").Value)
                mvarQuoteBodyText.SQLToVB(myRs.rdoColumns.Item("QuoteBodyText").Value)
                ' Left unchanged when NULL; on a fresh instance the value is 0, set by
                ' Class_Initialize_Renamed.
                If Not IsDBNull(myRs.rdoColumns.Item("QuoteValidityNumberOfRU").Value) Then
                    mvarQuoteValidityNumberOfRU = CInt(myRs.rdoColumns.Item("QuoteValidityNumberOfRU").Value)
                End If
                If Not IsDBNull(myRs.rdoColumns.Item("QuoteValidityRefUnit").Value) Then
                    ' The unit is assigned from the raw column value, relying on implicit
                    ' conversion to ERefUnit.
                    mvarQuoteValidityRefUnit = myRs.rdoColumns.Item("QuoteValidityRefUnit").Value
                End If
            End If
        Else
            ' A failed query is recorded at the abort level with the same message numbers as the
            ' empty case; myCheck is already False here.
            GGCI.Error.Init(GGlobal.MMessage, 16, 2, GBasic.GDeclaration.EErrorLevel.EAbort, "GCConfig", "FindConfig")
        End If
        ' Reached on every path, so the result set is closed whenever the query produced one,
        ' including the empty and error branches.
        If Not myRs Is Nothing Then myRs.Close()
        ' True only when the query ran and exactly one row was read.
        Find = myCheck
    End Function
    ''' <summary>
    ''' Loads the settings of one company. With zero rows, a non-empty code gets a starting row
    ''' inserted, and the fields are reset to their defaults either way. One row loads the fields,
    ''' and any other count or a failed query records an abort-level error. Example: for code "A"
    ''' with no row, the INSERT runs, the return value is the INSERT result, and a planned-level
    ''' message is recorded.
    ''' </summary>
    Public Function Find(CompanyCode As GBString) As Boolean
        Dim mySQL As String
        Dim myCheck As Boolean
        Dim myRs As GBasic.GMDBResultSet = Nothing
        Dim myNbRows As Integer

        ' Same column list as Find(), plus the company filter from VBtoSQLEgal that Update also
        ' uses.
        mySQL = "SELECT TOP 1 InfoListCountry" & _
                ",ILCountry_CompanyCode" & _
                ",InfoListNationality" & _
                ",ILNationality_CompanyCode" & _
                ",InfoListIdentity" & _
                ",ILIdentity_CompanyCode" & _
                ",InfoListCause" & _
                ",ILCause_CompanyCode" & _
                ",InfoListHeading" & _
                ",ILHeading_CompanyCode" & _
                ",CardSystemCode" & _
                ",SaleHisto" & _
                ",IdClient" & _
                ",CardQuantity" & _
                ",NVCClientSelection, WarnIfNotValid" & _
                ", OrderEndPaymentType" & _
                ",OEndPayment_CompanyCode" & _
                ",OrderCreditPaymentType" & _
                ",OCreditPayment_CompanyCode" & _
                ",OrderCancelReasonList" & _
                ",OCancelReason_CompanyCode" & _
                ",OrderNbDaysBeforeSale" & _
                ",OrderNbDaysBeforeSending" & _
                ",OrderSourceList" & _
                ",OSource_CompanyCode" & _
                ",OSourceForQueue" & _
                ",OrderStatusList" & _
                ",OStatus_CompanyCode" & _
                ",OrderPrintingSupport" & _
                ",OPrintSupport_CompanyCode" & _
                ",SmallOrderInvoice" & _
                ",BigOrderInvoice" & _
                ",OrderInvoiceCopyQuantity" & _
                ",OrderInvoiceTitle" & _
                ",FamilyTypeList" & _
                ",FamilyType_CompanyCode" & _
                ",FamilyLinkList" & _
                ", FamilyLink_CompanyCode" & _
                ",MandatoryFields" & _
                ",QuoteInvoiceTitle" & _
                ",QuoteBodyText" & _
                ",OrderBodyText" & _
                ",QuoteValidityNumberOfRU" & _
                ",QuoteValidityRefUnit" & _
                " FROM Config WHERE CompanyCode" & CompanyCode.VBtoSQLEgal
        ' The row-count handling below mirrors Find(), except that a missing row is answered by
        ' creating one.
        myCheck = GGCI.ExecuteQueryWithResult(mySQL, myRs, myNbRows)
        If myCheck Then
            If myNbRows = 0 Then
                ' The insert is skipped for an empty code. The fields are still reset below, and
                ' myCheck stays True from the SELECT.
                If Not CompanyCode.Value = "" Then
                    ' Columns and VALUES are positional: after CompanyCode come 45 values, one per
                    ' listed column. Adding a column means adding its value at the same position
                    ' in the VALUES list.
                    mySQL = "INSERT INTO Config (CompanyCode, InfoListCountry, ILCountry_CompanyCode, InfoListNationality, ILNationality_CompanyCode, InfoListIdentity," & _
                            "ILIdentity_CompanyCode, InfoListCause, ILCause_CompanyCode, InfoListHeading, ILHeading_CompanyCode, CardSystemCode, SaleHisto," & _
                            "IdClient, CardQuantity, OrderEndPaymentType, OEndPayment_CompanyCode, OrderCreditPaymentType, OCreditPayment_CompanyCode," & _
                            "OrderCancelReasonList, OCancelReason_CompanyCode, OrderNbDaysBeforeSale , OrderNbDaysBeforeSending, OrderSourceList," & _
                            "OSource_CompanyCode, OSourceForQueue, OrderStatusList, OStatus_CompanyCode, OrderPrintingSupport, OPrintSupport_CompanyCode, " & _
                            "SmallOrderInvoice, BigOrderInvoice, OrderInvoiceCopyQuantity,OrderInvoiceTitle,FamilyTypeList, FamilyType_CompanyCode," & _
                            "FamilyLinkList, FamilyLink_CompanyCode, NVCClientSelection, WarnIfNotValid,MandatoryFields,OrderBodyText,QuoteInvoiceTitle," & _
                            "QuoteBodyText,QuoteValidityNumberOfRU,QuoteValidityRefUnit) VALUES (" & CompanyCode.VBtoSQL
                    ' Traced by position: eleven NULLs cover InfoListCountry through
                    ' CardSystemCode, then SaleHisto gets -1 and IdClient and CardQuantity get 1.
                    ' Fifteen NULLs run to OPrintSupport_CompanyCode. SmallOrderInvoice and
                    ' BigOrderInvoice get 0 and OrderInvoiceCopyQuantity gets 1. Seven NULLs run
                    ' to WarnIfNotValid, MandatoryFields gets 1, three NULLs cover OrderBodyText,
                    ' QuoteInvoiceTitle and QuoteBodyText, and both quote-validity columns get 0.
                    mySQL &= ",NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,-1,1,1,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL," & _
                             "NULL,NULL,NULL,NULL,NULL,NULL,0,0,1,NULL,NULL,NULL,NULL,NULL,NULL,NULL,1,NULL,NULL,NULL,0,0)"
                    ' From here the return value follows the INSERT rather than the SELECT.
                    myCheck = GGCI.ExecuteQuery(mySQL)
                    ' The planned-level message is recorded whatever the INSERT returned.
                    GGCI.Error.Init(GGlobal.MMessage, 16, 2, GBasic.GDeclaration.EErrorLevel.EPlanified, "GCConfig", "FindConfig")
                End If
                ' The in-memory fields are reset to the constructor defaults, not re-read from the
                ' row just inserted, so SaleHisto, for example, is False afterwards.
                Class_Initialize_Renamed()
            ElseIf myNbRows = 1 Then
                ' Same per-column reads as in Find(); the two blocks have to be kept in step when
                ' a column changes.
                mvarInfoListCountry.SQLToVB(myRs.rdoColumns.Item("infolistcountry"))
                mvarILCountry_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILCountry_CompanyCode"))
                mvarInfoListNationality.SQLToVB(myRs.rdoColumns.Item("InfoListNationality"))
                mvarILNationality_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILNationality_CompanyCode"))
                mvarInfoListIdentity.SQLToVB(myRs.rdoColumns.Item("InfoListIdentity"))
                mvarILIdentity_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILIdentity_CompanyCode"))
                mvarInfoListCause.SQLToVB(myRs.rdoColumns.Item("InfoListCause"))
                mvarILCause_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILCause_CompanyCode"))
                mvarInfoListHeading.SQLToVB(myRs.rdoColumns.Item("InfoListHeading"))
                mvarILHeading_CompanyCode.SQLToVB(myRs.rdoColumns.Item("ILHeading_CompanyCode"))
                mvarCardSystemCode.SQLToVB(myRs.rdoColumns.Item("CardSystemCode"))
                If Not IsDBNull(myRs.rdoColumns.Item("SaleHisto").Value) Then mvarSaleHisto.Value = CBool(myRs.rdoColumns.Item("SaleHisto").Value)
                If Not IsDBNull(myRs.rdoColumns.Item("IdClient").Value) Then mvarIdClient = CInt(myRs.rdoColumns.Item("IdClient").Value)
                If Not IsDBNull(myRs.rdoColumns.Item("CardQuantity").Value) Then mvarCardQuantity = CInt(myRs.rdoColumns.Item("CardQuantity").Value)
                If Not IsDBNull(myRs.rdoColumns.Item("NVCClientSelection").Value) Then mvarNVCClientSelection.Value = CBool(myRs.rdoColumns.Item("NVCClientSelection").Value)
                If Not IsDBNull(myRs.rdoColumns.Item("WarnIfNotValid").Value) Then mvarWarnIfNotValid.Value = CBool(myRs.rdoColumns.Item("WarnIfNotValid").Value)
                mvarOrderEndPaymentType.SQLToVB(myRs.rdoColumns.Item("OrderEndPaymentType"))
                mvarOEndPayment_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OEndPayment_CompanyCode"))
                mvarOrderCreditPaymentType.SQLToVB(myRs.rdoColumns.Item("OrderCreditPaymentType"))
                mvarOCreditPayment_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OCreditPayment_CompanyCode"))
                mvarOrderCancelReasonList.SQLToVB(myRs.rdoColumns.Item("OrderCancelReasonList"))
                mvarOCancelReason_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OCancelReason_CompanyCode"))
                mvarOrderNbDaysBeforeSale.SQLToVB(myRs.rdoColumns.Item("OrderNbDaysBeforeSale"))
                mvarOrderNbDaysBeforeSending.SQLToVB(myRs.rdoColumns.Item("OrderNbDaysBeforeSending"))
                mvarOrderSourceList.SQLToVB(myRs.rdoColumns.Item("OrderSourceList"))
                mvarOSource_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OSource_CompanyCode"))
                ' OSourceForQueue passes the column's Value rather than the column object, as the
                ' titles and body texts do.
                mvarOSourceForQueue.SQLToVB(myRs.rdoColumns.Item("OSourceForQueue").Value)
                mvarOrderStatusList.SQLToVB(myRs.rdoColumns.Item("OrderStatusList"))
                mvarOStatus_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OStatus_CompanyCode"))
                mvarOrderPrintingSupport.SQLToVB(myRs.rdoColumns.Item("OrderPrintingSupport"))
                mvarOPrintSupport_CompanyCode.SQLToVB(myRs.rdoColumns.Item("OPrintSupport_CompanyCode"))
                mvarSmallOrderInvoice = CInt(myRs.rdoColumns.Item("SmallOrderInvoice").Value)
                mvarBigOrderInvoice = CInt(myRs.rdoColumns.Item("BigOrderInvoice").Value)
                mvarOrderInvoiceCopyQuantity = CInt(myRs.rdoColumns.Item("OrderInvoiceCopyQuantity").Value)
                mvarOrderInvoiceTitle.SQLToVB(myRs.rdoColumns.Item("OrderInvoiceTitle").Value)
                mvarFamilyTypeList.SQLToVB(myRs.rdoColumns.Item("FamilyTypeList"))
                mvarFamilyType_CompanyCode.SQLToVB(myRs.rdoColumns.Item("FamilyType_CompanyCode"))
                mvarFamilyLinkList.SQLToVB(myRs.rdoColumns.Item("FamilyLinkList"))
                mvarFamilyLink_CompanyCode.SQLToVB(myRs.rdoColumns.Item("FamilyLink_CompanyCode"))
                If Not IsDBNull(myRs.rdoColumns.Item("MandatoryFields").Value) Then
                    mvarMandatoryFields = CInt(myRs.rdoColumns.Item("MandatoryFields").Value)
                Else
                    mvarMandatoryFields = EMandatoryField.EMFName
                End If
                mvarQuoteInvoiceTitle.SQLToVB(myRs.rdoColumns.Item("QuoteInvoiceTitle").Value)
                mvarOrderBodyText.SQLToVB(myRs.rdoColumns.Item("OrderBodyText").Value)
                mvarQuoteBodyText.SQLToVB(myRs.rdoColumns.Item("QuoteBodyText").Value)
                If Not IsDBNull(myRs.rdoColumns.Item("QuoteValidityNumberOfRU").Value) Then
                    mvarQuoteValidityNumberOfRU = CInt(myRs.rdoColumns.Item("QuoteValidityNumberOfRU").Value)
                End If
                If Not IsDBNull(myRs.rdoColumns.Item("QuoteValidityRefUnit").Value) Then
                    mvarQuoteValidityRefUnit = myRs.rdoColumns.Item("QuoteValidityRefUnit").Value
                End If
			Else
				' Reached for a row count other than 0 or 1, which TOP 1 does not produce.
				GGCI.Error.Init(GGlobal.MMessage, 16, 2, GBasic.GDeclaration.EErrorLevel.EAbort, "GCConfig", "FindConfig")
            End If
		Else
			' A failed SELECT is recorded at the abort level, and myCheck is already False.
			GGCI.Error.Init(GGlobal.MMessage, 16, 2, GBasic.GDeclaration.EErrorLevel.EAbort, "GCConfig", "FindConfig")
		End If
		' Rebuilt on every path, so MandatoryFields reflects the value just loaded, the EMFName
		' fallback, or the integer left untouched by a reset.
		_mandatoryFields = New GMandatoryFields(mvarMandatoryFields)
		If Not myRs Is Nothing Then myRs.Close()
		' Returns the SELECT result when one row was read, and the INSERT result for a missing row
		' with a code. For a missing row without a code it returns True.
		Find = myCheck
    End Function
    ''' <summary>
    ''' The properties below return and replace the stored values directly, with no validation; only
    ''' MandatoryFields adds logic.
    ''' </summary>
    Public Property InfoListCountry() As GBString
        Get
            InfoListCountry = mvarInfoListCountry
        End Get
        Set(ByVal Value As GBString)
            mvarInfoListCountry = Value
        End Set
    End Property
    Public Property ILCountry_CompanyCode() As GBString
        Get
            ILCountry_CompanyCode = mvarILCountry_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarILCountry_CompanyCode = Value
        End Set
    End Property
    Public Property InfoListNationality() As GBString
        Get
            InfoListNationality = mvarInfoListNationality
        End Get
        Set(ByVal Value As GBString)
            mvarInfoListNationality = Value
        End Set
    End Property
    Public Property ILNationality_CompanyCode() As GBString
        Get
            ILNationality_CompanyCode = mvarILNationality_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarILNationality_CompanyCode = Value
        End Set
    End Property
    Public Property InfoListIdentity() As GBString
        Get
            InfoListIdentity = mvarInfoListIdentity
        End Get
        Set(ByVal Value As GBString)
            mvarInfoListIdentity = Value
        End Set
    End Property
    Public Property ILIdentity_CompanyCode() As GBString
        Get
            ILIdentity_CompanyCode = mvarILIdentity_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarILIdentity_CompanyCode = Value
        End Set
    End Property
    Public Property InfoListCause() As GBString
        Get
            InfoListCause = mvarInfoListCause
        End Get
        Set(ByVal Value As GBString)
            mvarInfoListCause = Value
        End Set
    End Property
    Public Property ILCause_CompanyCode() As GBString
        Get
            ILCause_CompanyCode = mvarILCause_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarILCause_CompanyCode = Value
        End Set
    End Property
    Public Property InfoListHeading() As GBString
        Get
            InfoListHeading = mvarInfoListHeading
        End Get
        Set(ByVal Value As GBString)
            mvarInfoListHeading = Value
        End Set
    End Property
    Public Property ILHeading_CompanyCode() As GBString
        Get
            ILHeading_CompanyCode = mvarILHeading_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarILHeading_CompanyCode = Value
        End Set
    End Property
    Public Property CardSystemCode() As GBString
        Get
            CardSystemCode = mvarCardSystemCode
        End Get
        Set(ByVal Value As GBString)
            mvarCardSystemCode = Value
        End Set
    End Property
    Public Property SaleHisto() As GBBoolean
        Get
            SaleHisto = mvarSaleHisto
        End Get
        Set(ByVal Value As GBBoolean)
            mvarSaleHisto = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as enums but persisted as their numbers through CStr and CInt.
    ''' </summary>
    Public Property IdClient() As EIDClient
        Get
            IdClient = mvarIdClient
        End Get
        Set(ByVal Value As EIDClient)
            mvarIdClient = Value
        End Set
    End Property
    Public Property CardQuantity() As ECardQuantity
        Get
            CardQuantity = mvarCardQuantity
        End Get
        Set(ByVal Value As ECardQuantity)
            mvarCardQuantity = Value
        End Set
    End Property
    Public Property NVCClientSelection() As GBBoolean
        Get
            NVCClientSelection = mvarNVCClientSelection
        End Get
        Set(ByVal Value As GBBoolean)
            mvarNVCClientSelection = Value
        End Set
    End Property
    Public Property WarnIfNotValid() As GBBoolean
        Get
            WarnIfNotValid = mvarWarnIfNotValid
        End Get
        Set(ByVal Value As GBBoolean)
            mvarWarnIfNotValid = Value
        End Set
    End Property
    Public Property OrderEndPaymentType() As GBString
        Get
            OrderEndPaymentType = mvarOrderEndPaymentType
        End Get
        Set(ByVal Value As GBString)
            mvarOrderEndPaymentType = Value
        End Set
    End Property
    Public Property OEndPayment_CompanyCode() As GBString
        Get
            OEndPayment_CompanyCode = mvarOEndPayment_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOEndPayment_CompanyCode = Value
        End Set
    End Property
    Public Property OrderCreditPaymentType() As GBString
        Get
            OrderCreditPaymentType = mvarOrderCreditPaymentType
        End Get
        Set(ByVal Value As GBString)
            mvarOrderCreditPaymentType = Value
        End Set
    End Property
    Public Property OCreditPayment_CompanyCode() As GBString
        Get
            OCreditPayment_CompanyCode = mvarOCreditPayment_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOCreditPayment_CompanyCode = Value
        End Set
    End Property
    Public Property OrderCancelReasonList() As GBString
        Get
            OrderCancelReasonList = mvarOrderCancelReasonList
        End Get
        Set(ByVal Value As GBString)
            mvarOrderCancelReasonList = Value
        End Set
    End Property
    Public Property OCancelReason_CompanyCode() As GBString
        Get
            OCancelReason_CompanyCode = mvarOCancelReason_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOCancelReason_CompanyCode = Value
        End Set
    End Property
    Public Property OrderNbDaysBeforeSale() As GBInteger
        Get
            OrderNbDaysBeforeSale = mvarOrderNbDaysBeforeSale
        End Get
        Set(ByVal Value As GBInteger)
            mvarOrderNbDaysBeforeSale = Value
        End Set
    End Property
    Public Property OrderNbDaysBeforeSending() As GBInteger
        Get
            OrderNbDaysBeforeSending = mvarOrderNbDaysBeforeSending
        End Get
        Set(ByVal Value As GBInteger)
            mvarOrderNbDaysBeforeSending = Value
        End Set
    End Property
    Public Property OrderSourceList() As GBString
        Get
            OrderSourceList = mvarOrderSourceList
        End Get
        Set(ByVal Value As GBString)
            mvarOrderSourceList = Value
        End Set
    End Property
    Public Property OSource_CompanyCode() As GBString
        Get
            OSource_CompanyCode = mvarOSource_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOSource_CompanyCode = Value
        End Set
    End Property
    Public Property OSourceForQueue() As GBString
        Get
            OSourceForQueue = mvarOSourceForQueue
        End Get
        Set(ByVal Value As GBString)
            mvarOSourceForQueue = Value
        End Set
    End Property
    Public Property OrderStatusList() As GBString
        Get
            OrderStatusList = mvarOrderStatusList
        End Get
        Set(ByVal Value As GBString)
            mvarOrderStatusList = Value
        End Set
    End Property
    Public Property OStatus_CompanyCode() As GBString
        Get
            OStatus_CompanyCode = mvarOStatus_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOStatus_CompanyCode = Value
        End Set
    End Property
    Public Property OrderPrintingSupport() As GBString
        Get
            OrderPrintingSupport = mvarOrderPrintingSupport
        End Get
        Set(ByVal Value As GBString)
            mvarOrderPrintingSupport = Value
        End Set
    End Property
    Public Property OPrintSupport_CompanyCode() As GBString
        Get
            OPrintSupport_CompanyCode = mvarOPrintSupport_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarOPrintSupport_CompanyCode = Value
        End Set
    End Property

    Public Property BigOrderInvoice() As GData.GDeclaration.EDeliveryNoteProperties
        Get
            BigOrderInvoice = mvarBigOrderInvoice
        End Get
        Set(ByVal Value As GData.GDeclaration.EDeliveryNoteProperties)
            mvarBigOrderInvoice = Value
        End Set
    End Property
    Public Property SmallOrderInvoice() As GData.GDeclaration.EDeliveryNoteProperties
        Get
            SmallOrderInvoice = mvarSmallOrderInvoice
        End Get
        Set(ByVal Value As GData.GDeclaration.EDeliveryNoteProperties)
            mvarSmallOrderInvoice = Value
        End Set
    End Property
    ''' <summary>
    ''' A plain Integer rather than a GBInteger, so Update writes it with CStr instead of VBtoSQL.
    ''' </summary>
    Public Property OrderInvoiceCopyQuantity() As Integer
        Get
            OrderInvoiceCopyQuantity = mvarOrderInvoiceCopyQuantity
        End Get
        Set(ByVal Value As Integer)
            mvarOrderInvoiceCopyQuantity = Value
        End Set
    End Property
    Public Property OrderInvoiceTitle() As GBString
        Get
            OrderInvoiceTitle = mvarOrderInvoiceTitle
        End Get
        Set(ByVal Value As GBString)
            mvarOrderInvoiceTitle = Value
        End Set
    End Property
    Public Property QuoteInvoiceTitle() As GBString
        Get
            QuoteInvoiceTitle = mvarQuoteInvoiceTitle
        End Get
        Set(ByVal Value As GBString)
            mvarQuoteInvoiceTitle = Value
        End Set
    End Property
    Public Property FamilyTypeList() As GBString
        Get
            FamilyTypeList = mvarFamilyTypeList
        End Get
        Set(ByVal Value As GBString)
            mvarFamilyTypeList = Value
        End Set
    End Property
    Public Property FamilyType_CompanyCode() As GBString
        Get
            FamilyType_CompanyCode = mvarFamilyType_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarFamilyType_CompanyCode = Value
        End Set
    End Property
    Public Property FamilyLinkList() As GBString
        Get
            FamilyLinkList = mvarFamilyLinkList
        End Get
        Set(ByVal Value As GBString)
            mvarFamilyLinkList = Value
        End Set
    End Property
    Public Property FamilyLink_CompanyCode() As GBString
        Get
            FamilyLink_CompanyCode = mvarFamilyLink_CompanyCode
        End Get
        Set(ByVal Value As GBString)
            mvarFamilyLink_CompanyCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the object form of the mandatory-field setting, kept in step with
    ''' mvarMandatoryFields.
    ''' </summary>
    Public Property MandatoryFields() As GMandatoryFields
        Get
            ' Built lazily from the stored integer, so the getter returns an object even before
            ' any Find has run.
            If _mandatoryFields Is Nothing Then
                _mandatoryFields = New GMandatoryFields(mvarMandatoryFields)
            End If
            MandatoryFields = _mandatoryFields
        End Get
        Set(ByVal Value As GMandatoryFields)
            ' Value must not be Nothing, since ToInteger is called on it straight away to mirror
            ' the object into the integer that Update writes.
            _mandatoryFields = Value
            mvarMandatoryFields = _mandatoryFields.ToInteger
        End Set
    End Property
    Public Property QuoteBodyText() As GBString
        Get
            QuoteBodyText = mvarQuoteBodyText
        End Get
        Set(ByVal Value As GBString)
            mvarQuoteBodyText = Value
        End Set
    End Property
    Public Property OrderBodyText() As GBString
        Get
            OrderBodyText = mvarOrderBodyText
        End Get
        Set(ByVal Value As GBString)
            mvarOrderBodyText = Value
        End Set
    End Property
    ''' <summary>
    ''' Integer count paired with QuoteValidityRefUnit; written with ToString and read with CInt
    ''' when not NULL.
    ''' </summary>
    Public Property QuoteValidityNumberOfRU() As Integer
        Get
            QuoteValidityNumberOfRU = mvarQuoteValidityNumberOfRU
        End Get
        Set(ByVal Value As Integer)
            mvarQuoteValidityNumberOfRU = Value
        End Set
    End Property
    Public Property QuoteValidityRefUnit() As GData.GDeclaration.ERefUnit
        Get
            QuoteValidityRefUnit = mvarQuoteValidityRefUnit
        End Get
        Set(ByVal Value As GData.GDeclaration.ERefUnit)
            mvarQuoteValidityRefUnit = Value
        End Set
    End Property
    ''' <summary>
    ''' Puts the settings back to their defaults: empty strings, False, zero counts, EIDCCashDesk,
    ''' ECQOneCard and EDNPNone. It is called by New and by Find(CompanyCode) when no row exists.
    ''' mvarMandatoryFields, _mandatoryFields and mvarQuoteInvoiceTitle are not assigned here, so
    ''' they keep what they held.
    ''' </summary>
    Public Sub Class_Initialize_Renamed()
        mvarInfoListCountry.Value = ""
        mvarILCountry_CompanyCode.Value = ""
        mvarInfoListNationality.Value = ""
        mvarILNationality_CompanyCode.Value = ""
        mvarInfoListIdentity.Value = ""
        mvarILIdentity_CompanyCode.Value = ""
        mvarInfoListCause.Value = ""
        mvarILCause_CompanyCode.Value = ""
        mvarInfoListHeading.Value = ""
        mvarILHeading_CompanyCode.Value = ""
        mvarCardSystemCode.Value = ""
        mvarSaleHisto.Value = False
        mvarIdClient = EIDClient.EIDCCashDesk
        mvarCardQuantity = ECardQuantity.ECQOneCard
        mvarNVCClientSelection.Value = False
        mvarWarnIfNotValid.Value = False
        mvarOrderEndPaymentType.Value = ""
        mvarOEndPayment_CompanyCode.Value = ""
        mvarOrderCreditPaymentType.Value = ""
        mvarOCreditPayment_CompanyCode.Value = ""
        mvarOrderCancelReasonList.Value = ""
        mvarOCancelReason_CompanyCode.Value = ""
        mvarOrderNbDaysBeforeSale.Value = 0
        mvarOrderNbDaysBeforeSending.Value = 0
        mvarOrderSourceList.Value = ""
        mvarOSource_CompanyCode.Value = ""
        mvarOSourceForQueue.Value = String.Empty
        mvarOrderStatusList.Value = ""
        mvarOStatus_CompanyCode.Value = ""
        mvarOrderPrintingSupport.Value = ""
        mvarOPrintSupport_CompanyCode.Value = ""
        mvarSmallOrderInvoice = GData.GDeclaration.EDeliveryNoteProperties.EDNPNone
        mvarBigOrderInvoice = GData.GDeclaration.EDeliveryNoteProperties.EDNPNone
        mvarOrderInvoiceCopyQuantity = 0
        mvarOrderInvoiceTitle.Value = String.Empty
        mvarFamilyTypeList.Value = ""
        mvarFamilyType_CompanyCode.Value = ""
        mvarFamilyLinkList.Value = ""
        mvarFamilyLink_CompanyCode.Value = ""
        mvarOrderBodyText.Value = String.Empty
        mvarQuoteBodyText.Value = String.Empty
        mvarQuoteValidityNumberOfRU = 0
        ' Zero is assigned to the enum directly as its numeric value.
        mvarQuoteValidityRefUnit = 0
    End Sub

    ''' <summary>
    ''' The members are numbered 0, 1 and 2 in order. ValidateNotEmpty passes one of them as the
    ''' second argument of MMessage.FindMessage in group 16 to select the text attached to the
    ''' empty-field error.
    ''' </summary>
    Private Enum EValidateGCConfig
        EFieldEmpty = 0
        EOrderCreditPaymentType
        EFindConfig
    End Enum
    ''' <summary>
    ''' Succeeds only if OrderCreditPaymentType is non-empty and GD.FindPaymentType then returns
    ''' True for it together with OCreditPayment_CompanyCode. An empty type stops before the lookup,
    ''' with the error recorded by ValidateNotEmpty.
    ''' </summary>
    Public Function ValidateOrderCreditPaymentType() As Boolean
        ' Passed to the lookup and dropped afterwards; only the Boolean result is returned.
        Dim PaymentType As New GData.GPaymentType

        ' EOrderCreditPaymentType is 1, so an empty value attaches message 1 of group 16 to the
        ' error.
        ValidateOrderCreditPaymentType = ValidateNotEmpty(mvarOrderCreditPaymentType, EValidateGCConfig.EOrderCreditPaymentType)
        If ValidateOrderCreditPaymentType Then
            ValidateOrderCreditPaymentType = GD.FindPaymentType(mvarOCreditPayment_CompanyCode, mvarOrderCreditPaymentType, PaymentType)
        End If
    End Function
    ''' <summary>
    ''' Returns True with no side effect for a non-empty value. Otherwise it records an abort-level
    ''' error, codes 16 and 0, carrying the text FindMessage(16, FieldNameCode) returns, and returns
    ''' False.
    ''' </summary>
    Private Function ValidateNotEmpty(ByRef FieldValue As GBString, ByRef FieldNameCode As EValidateGCConfig) As Boolean
        ValidateNotEmpty = True
        If FieldValue.Value = "" Then
            GGCI.Error.Init(GGlobal.MMessage, 16, 0, GBasic.GDeclaration.EErrorLevel.EAbort, "GCConfig", "ValidateNotEmpty", GGlobal.MMessage.FindMessage(16, FieldNameCode))
            ValidateNotEmpty = False
        End If
    End Function
    ''' <summary>
    ''' Every new instance starts from the defaults of Class_Initialize_Renamed, which Find relies
    ''' on for the guarded columns that come back NULL.
    ''' </summary>
    Public Sub New()
        Me.Class_Initialize_Renamed()
    End Sub
End Class
