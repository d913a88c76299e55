''' <summary>
''' GSDControl on the shipped control schema and the SD370 stand-in (its sample ski area), in a
''' copy of the site.
''' </summary>
Public Class GSDControlTests
    ''' <summary>
    ''' Shared, so the site copy and both initialisations run once for all tests of the class.
    ''' AndAlso stops at the first step that fails, so a failed site copy leaves GGSDC and GGSD370
    ''' uninitialised.
    ''' </summary>
    Private Shared ReadOnly mReady As Boolean = TestSite.Prepare() <> "" AndAlso GSDGlobal.GGSDC.Init() AndAlso GSDGlobal.GGSD370.InitSD370("01")
    Private ReadOnly GGSDC As GGSDControl = GSDGlobal.GGSDC
    Private ReadOnly GGSD370 As GGSD370 = GSDGlobal.GGSD370

    Public Sub New()
        ' Each test instance checks the shared result. A failed setup therefore fails every test
        ' with the recorded error, and no test runs on a half-prepared site.
        Assert.True(mReady, GB.Error.ToString)
    End Sub

    ''' <summary>
    ''' Writes locally and on SD370 in paired transactions, as the windows do.
    ''' </summary>
    Private Function Paired(ByVal Local As Func(Of Boolean), ByVal Server As Func(Of Boolean)) As Boolean
        ' Both transactions are open before either write, and both end with the same Ok, so the
        ' two stores keep both writes or neither. Server never runs when Local fails.
        GGSDC.BeginTransaction()
        GGSD370.BeginTransaction()
        Dim Ok As Boolean = Local() AndAlso Server()
        GGSDC.EndTransaction(Ok)
        GGSD370.EndTransaction(Ok)
        Return Ok
    End Function

    <Fact>
    Public Sub ValidityIsSavedWithItsCreditAndDeletedWithIt()
        Dim Ref As Integer
        ' The new validity takes the last reference found plus one, so it cannot clash with one
        ' already stored.
        Assert.True(GGSD370.FindLastSDInternalRef(1, ESDCode.ValidityCode, Ref))
        Dim V As New GACSkiValidity With {.SDInternalRef = Ref + 1, .SDDomainCode = 1, .SDLeftCode = 9, .SDLawControl = ELawControl.EMulti, .SDHourPeriod = ESDHourPeriod.H24}
        V.SDCode.Value = "M2"
        Dim Credit As New GACSkiMultiCredit With {.ACSkiValidity_SDInternalRef = V.SDInternalRef, .SDNumberOfUnit = 2, .SDRefUnit = ESDRefUnit.DAY, .SDPool1 = 1, .SDDays1 = 5, .SDInitDays1 = -1, .SDLen1 = 4}
        ' On the server the credit is written with UpdateMultiCredit. The finds below show that
        ' this call must create the row when none exists yet.
        Assert.True(Paired(Function() V.AddNew(False) AndAlso Credit.AddNew(False), Function() GGSD370.AddNewValidity(V, False) AndAlso GGSD370.UpdateMultiCredit(Credit, False)))
        Credit.SDDays1 = 7
        Assert.True(Paired(Function() Credit.Update(False), Function() GGSD370.UpdateMultiCredit(Credit, False)))

        Dim Local As New GACSkiMultiCredit, Server As New GACSkiMultiCredit, Found As New GACSkiValidity
        Assert.True(GGSDC.FindMultiCredit(V.SDInternalRef, Local) AndAlso GGSD370.FindMultiCredit(V.SDInternalRef, Server))
        ' After the second paired write, both stores read back 7 days, and the server keeps the
        ' DAY unit.
        Assert.Equal({7, 7, ESDRefUnit.DAY}, {Local.SDDays1, Server.SDDays1, Server.SDRefUnit})
        Assert.True(GGSDC.FindFirstValidity(Found, 1, ELawControl.EMulti) AndAlso Found.SDInternalRef = V.SDInternalRef AndAlso Found.SDCode.Value = "M2")
        Assert.True(Found.FindByLeftCode(1, 9) AndAlso Not Found.IsOcc)

        ' Only the validities are deleted. The two failed finds that follow show that each store
        ' drops the validity's multi credit with it.
        Assert.True(V.Delete(True) AndAlso GGSD370.DeleteValidity(V.SDInternalRef, True))
        Assert.False(GGSDC.FindMultiCredit(V.SDInternalRef, Local))
        Assert.False(GGSD370.FindMultiCredit(V.SDInternalRef, Server))
    End Sub

    <Fact>
    Public Sub DuplicateInternalRefFailsAndRollsBackBothStores()
        Dim CT As New GACSkiCustomerType With {.SDInternalRef = 10002, .SDDomainCode = 1, .SDRightCode = 50}
        Dim Other As New GACSkiCustomerType With {.SDInternalRef = 18888, .SDDomainCode = 1, .SDRightCode = 51}
        Dim Local As New GACSkiCustomerType
        ' The server type 18888 is removed first so that the server add can succeed. Type 10002 is
        ' added locally only when missing, so the local add inside Paired meets a duplicate either
        ' way.
        Assert.True(GGSD370.DeleteCustomerType(18888) AndAlso (GGSDC.FindCustomerType(10002, Local) OrElse CT.AddNew()))
        ' The server write succeeds, then the local one fails: neither is kept.
        Assert.False(Paired(Function() GGSD370.AddNewCustomerType(Other, False), Function() CT.AddNew(False)))
        ' The failure comes from the local store, and its error text is left on GGSDC.
        Assert.Equal("Database error", GGSDC.Error.Description)
        Dim Last As Integer
        ' The server's last reference stays below 18888, so its successful add was rolled back
        ' along with the local failure.
        Assert.True(GGSD370.FindLastSDInternalRef(1, ESDCode.ESDCOk, Last) AndAlso Last < 18888)
        Assert.True(CT.Delete())
    End Sub
End Class
