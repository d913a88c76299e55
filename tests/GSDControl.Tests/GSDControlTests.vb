''' <summary>
''' GSDControl on the shipped control schema and the SD370 stand-in (its sample ski area), in a
''' copy of the site.
''' </summary>
Public Class GSDControlTests
    Private Shared ReadOnly mReady As Boolean = TestSite.Prepare() <> "" AndAlso GSDGlobal.GGSDC.Init() AndAlso GSDGlobal.GGSD370.InitSD370("01")
    Private ReadOnly GGSDC As GGSDControl = GSDGlobal.GGSDC
    Private ReadOnly GGSD370 As GGSD370 = GSDGlobal.GGSD370

    Public Sub New()
        Assert.True(mReady, GB.Error.ToString)
    End Sub

    ''' <summary>
    ''' Writes locally and on SD370 in paired transactions, as the windows do.
    ''' </summary>
    Private Function Paired(ByVal Local As Func(Of Boolean), ByVal Server As Func(Of Boolean)) As Boolean
        GGSDC.BeginTransaction()
        GGSD370.BeginTransaction()
        Dim Ok As Boolean = Local() AndAlso Server()
        GGSDC.EndTransaction(Ok)
        GGSD370.EndTransaction(Ok)
        Return Ok
    End Function

    <Fact>
    Public Sub CustomerTypeIsAddedUpdatedAndDeletedLocallyAndOnSD370()
        Dim Ref As Integer, Right As Short
        Assert.True(GGSD370.FindLastSDInternalRef(1, ESDCode.ESDCodeALL, Ref) AndAlso GGSD370.FindLastSDRightCode(1, Right))
        Dim CT As New GACSkiCustomerType With {.SDInternalRef = Ref + 1, .SDDomainCode = 1, .SDRightCode = Right + 1}
        CT.SDCode.Value = "SN"
        CT.SDLabel.Value = "Senior"
        Assert.True(Paired(Function() CT.AddNew(False), Function() GGSD370.AddNewCustomerType(CT, False)))

        ' The right code is unique in the domain: the lookup finds its owner, the next one is free.
        Dim Other As New GACSkiCustomerType
        Assert.True(Other.FindByRightCode(1, CT.SDRightCode) AndAlso Other.SDInternalRef = CT.SDInternalRef)
        Assert.False(Other.FindByRightCode(1, CT.SDRightCode + 1))
        Assert.True(GGSD370.FindLastSDRightCode(1, Right) AndAlso Right = CT.SDRightCode)

        CT.SDLabel.Value = "Senior 65+"
        CT.UserType = 4
        Assert.True(Paired(Function() CT.Update(False), Function() GGSD370.UpdateCustomerType(CT, False)))
        Dim Found As New GACSkiCustomerType
        Assert.True(GGSDC.FindCustomerType(CT.SDInternalRef, Found))
        Assert.Equal("Senior 65+", Found.SDLabel.Value)
        Assert.Equal(4, Found.UserType)

        Assert.True(CT.Delete(True) AndAlso GGSD370.DeleteCustomerType(CT.SDInternalRef, True))
        Assert.False(GGSDC.FindCustomerType(CT.SDInternalRef, Found))
        Assert.True(GGSD370.FindLastSDRightCode(1, Right) AndAlso Right = 2)
    End Sub

    <Fact>
    Public Sub ValidityIsSavedWithItsCreditAndDeletedWithIt()
        Dim Ref As Integer
        Assert.True(GGSD370.FindLastSDInternalRef(1, ESDCode.ValidityCode, Ref))
        Dim V As New GACSkiValidity With {.SDInternalRef = Ref + 1, .SDDomainCode = 1, .SDLeftCode = 9, .SDLawControl = ELawControl.EMulti, .SDHourPeriod = ESDHourPeriod.H24}
        V.SDCode.Value = "M2"
        Dim Credit As New GACSkiMultiCredit With {.ACSkiValidity_SDInternalRef = V.SDInternalRef, .SDNumberOfUnit = 2, .SDRefUnit = ESDRefUnit.DAY, .SDPool1 = 1, .SDDays1 = 5, .SDInitDays1 = -1, .SDLen1 = 4}
        Assert.True(Paired(Function() V.AddNew(False) AndAlso Credit.AddNew(False), Function() GGSD370.AddNewValidity(V, False) AndAlso GGSD370.UpdateMultiCredit(Credit, False)))
        Credit.SDDays1 = 7
        Assert.True(Paired(Function() Credit.Update(False), Function() GGSD370.UpdateMultiCredit(Credit, False)))

        Dim Local As New GACSkiMultiCredit, Server As New GACSkiMultiCredit, Found As New GACSkiValidity
        Assert.True(GGSDC.FindMultiCredit(V.SDInternalRef, Local) AndAlso GGSD370.FindMultiCredit(V.SDInternalRef, Server))
        Assert.Equal({7, 7, ESDRefUnit.DAY}, {Local.SDDays1, Server.SDDays1, Server.SDRefUnit})
        Assert.True(GGSDC.FindFirstValidity(Found, 1, ELawControl.EMulti) AndAlso Found.SDInternalRef = V.SDInternalRef AndAlso Found.SDCode.Value = "M2")
        Assert.True(Found.FindByLeftCode(1, 9) AndAlso Not Found.IsOcc)

        Assert.True(V.Delete(True) AndAlso GGSD370.DeleteValidity(V.SDInternalRef, True))
        Assert.False(GGSDC.FindMultiCredit(V.SDInternalRef, Local))
        Assert.False(GGSD370.FindMultiCredit(V.SDInternalRef, Server))
    End Sub

    <Fact>
    Public Sub ActualisationCopiesSD370AndPurgesWhatItNoLongerHas()
        ' A local customer type (with a link) that the server does not have.
        Dim Stale As New GACSkiCustomerType With {.SDInternalRef = 19999, .SDDomainCode = 1, .SDRightCode = 99}
        Dim Link As New GACSkiCustomerTypeLink With {.ACSkiCustomerType_SDInternalRef = 19999}
        Assert.True(Stale.AddNew() AndAlso Link.AddNew())

        Assert.True(GACSkiDomain.ActuDomain() AndAlso GGSD370.UpdateAllPeriodGroup())
        Dim Section As New GACSkiSection
        Assert.True(GGSDC.DeleteAllSection())
        Dim Found As Boolean = GGSD370.FindFirstSection(Section)
        Do While Found
            Assert.True(Section.AddNew())
            Found = GGSD370.FindNextSection(Section)
        Loop
        Dim Kept As New List(Of Integer)
        Dim CT As New GACSkiCustomerType, Local As New GACSkiCustomerType
        Found = GGSD370.FindFirstCustomerType(CT, 1)
        Do While Found
            Assert.True(If(GGSDC.FindCustomerType(CT.SDInternalRef, Local), CT.Update(), CT.AddNew()))
            Kept.Add(CT.SDInternalRef)
            Found = GGSD370.FindNextCustomerType(CT)
        Loop
        Dim V As New GACSkiValidity, Credit As New GACSkiPointCredit
        Found = GGSD370.FindFirstValidity(V, 1)
        Do While Found
            Assert.True(V.AddNew())
            If V.SDLawControl = ELawControl.EPoints Then Assert.True(GGSD370.FindPointCredit(V.SDInternalRef, Credit) AndAlso Credit.AddNew())
            Found = GGSD370.FindNextValidity(V)
        Loop
        Dim T As New GACSkiTicket, Code As New GACSkiTicketCodeFreetime
        Found = GGSD370.FindFirstTicket(T, Code, 1)
        Do While Found
            Assert.True(T.AddNew())
            Found = GGSD370.FindNextTicket(T, Code)
        Loop
        Found = GGSDC.FindFirstCustomerType(1, CT)
        Do While Found
            If Not Kept.Contains(CT.SDInternalRef) Then Assert.True(CT.DeleteWithLink(True))
            Found = GGSDC.FindNextCustomerType(CT)
        Loop

        Assert.Equal("Ski area", GACSkiDomain.GetDomainByCode(1).SDLabel)
        Assert.Equal({10002, 10003}, Kept)
        Assert.False(GGSDC.FindCustomerType(19999, Local))
        Assert.False(GGSDC.FindCustomerTypeLink(Link.InternalRef, Link))
        Assert.True(GGSDC.FindPointCredit(10005, Credit) AndAlso Credit.SDNumberOfPoint = 10)
        Assert.True(GGSDC.FindTicket(10007, T) AndAlso T.ACSkiValidity_SDInternalRef = 10005 AndAlso T.ACSkiPeriodGroup_SDInternalRef.Value = 10001L)
        Assert.Equal("AD J1", GGSDC.FindLabelTicket(10002, 10004))
        Dim Result As GMDBResultSet = Nothing, Nbr As Integer
        Assert.True(GGSDC.ExecuteQueryWithResult("SELECT SDLabel FROM ACSkiSection ORDER BY SDCode", Result, Nbr) AndAlso Nbr = 2)
        Assert.True(GGSDC.DeleteAllDatabase())
    End Sub

    <Fact>
    Public Sub DuplicateInternalRefFailsAndRollsBackBothStores()
        Dim CT As New GACSkiCustomerType With {.SDInternalRef = 10002, .SDDomainCode = 1, .SDRightCode = 50}
        Dim Other As New GACSkiCustomerType With {.SDInternalRef = 18888, .SDDomainCode = 1, .SDRightCode = 51}
        Dim Local As New GACSkiCustomerType
        Assert.True(GGSD370.DeleteCustomerType(18888) AndAlso (GGSDC.FindCustomerType(10002, Local) OrElse CT.AddNew()))
        ' The server write succeeds, then the local one fails: neither is kept.
        Assert.False(Paired(Function() GGSD370.AddNewCustomerType(Other, False), Function() CT.AddNew(False)))
        Assert.Equal("Database error", GGSDC.Error.Description)
        Dim Last As Integer
        Assert.True(GGSD370.FindLastSDInternalRef(1, ESDCode.ESDCOk, Last) AndAlso Last < 18888)
        Assert.True(CT.Delete())
    End Sub
End Class
